' Sends one invoice to a stored procedure and returns the rows it gives back. The method turns the
' invoice's lines into ten parallel delimited strings, one for each line attribute, and turns its
' payments into one more delimited string. It then binds these strings, together with invoice
' header fields, as typed SQL parameters on a single command. If the connection fails to open, it
' records the failure in SaleInvoices.DatabaseConnected and the DbFailure fields and returns
' Nothing. Any other exception is logged and also yields Nothing, so callers must test the result
' before using it.
Imports System.Runtime.InteropServices
Imports SergeUtils

Imports System.Data.Common
Namespace A
Partial Module PosDatabase

    ''' <summary>
    ''' Returns the table filled from the procedure's result set, or Nothing on any failure.
    ''' order.InvoiceLines is enumerated without a null check, so it must not be Nothing.
    ''' </summary>
    Public Function ca0f03721b8a04b8bd6171bb47658feaa(order As SaleInvoices.InvoiceRecord) As DataTable
        Try
            Dim isEmptyOrder As Boolean
            ' An invoice whose PriceAmount is zero halts at Stop when _DBG is True; otherwise only
            ' isEmptyOrder is set and processing continues.
            If (order.PriceAmount = 0) Then
                If (_DBG = True) Then
                    Stop
                Else
                    isEmptyOrder = True
                End If
            End If
            ' All ten per-line lists start from the same lookup value 161194, and each gets lookup
            ' value 161191 appended after the loop, so every list has identical framing around its
            ' entries.
            Dim quantities As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim itemIds As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim unitIds As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim prices As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim optionIds As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim extraIds As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim itemNotes As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim itemTags As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim itemFlags As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)
            Dim itemCodes As String = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161194)

            ' itemCount is used here only to tell whether the current line is the first, so a
            ' separator goes before every line except the first.
            Dim itemCount As Integer = 0
            Dim orderTotal As Long = 0
            Dim noPayType7 As Boolean
            Dim payType4Amount, payType2Amount As ULong
            Dim paymentsText As String
            Dim item As OrderLine
            Dim discountAmount As Integer

            Dim i, j As Integer

            For Each item In order.InvoiceLines
                ' The separator from lookup 3485 is appended to all ten lists together, which
                ' keeps them aligned: the Nth entry of each list describes the Nth invoice line,
                ' even when a line contributes nothing to a list such as optionIds.
                If (itemCount <> 0) Then
                    itemIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    unitIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    quantities += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    prices += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    itemFlags += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    itemTags += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    optionIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    extraIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    itemNotes += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    itemCodes += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                End If
                itemIds &= item.GoodsCode
                unitIds &= item.cf7a6366434bf996f0c01b7c276b8a1e1
                ' The product is computed before concatenation, because & binds more loosely than
                ' *. For KindCode 6 or 8 the sign flips, so PriceAmount 3 is appended as -3; any
                ' other kind appends 3.
                quantities &= item.PriceAmount * If(order.KindCode = 6 Or order.KindCode = 8, -1, 1)

                ' One line's options are joined with lookup value 165130, with no trailing
                ' separator because only indexes below Count - 1 add one. The whole sub-list
                ' therefore sits inside that line's single slot, and a line whose LineOptions is
                ' Nothing leaves its slot empty.
                If Not item.LineOptions Is Nothing Then
                    For i = 0 To item.LineOptions.Count - 1
                        optionIds &= item.LineOptions(i).EntryId
                        If (i < item.LineOptions.Count - 1) Then
                            optionIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(165130)
                        End If
                    Next
                End If

                ' RawQuantity and discountAmount are added numerically before the text is
                ' appended. discountAmount keeps its initial 0 in this method, so RawQuantity 1500
                ' appends 1500.
                prices &= item.RawQuantity + discountAmount
                If Not item.LineExtras Is Nothing Then
                    For j = 0 To item.LineExtras.Count - 1
                        ' An extra with EntryId 0 is sent by its DisplayName. Any other extra
                        ' packs id and price into one number: EntryId 12 with PriceAmount 5 gives
                        ' 12 + 5 * 1000000 = 5000012. Both parts stay separable only while EntryId
                        ' is between 0 and 999999.
                        If (item.LineExtras(j).EntryId = 0) Then
                            extraIds += item.LineExtras(j).DisplayName
                        Else
                            extraIds &= item.LineExtras(j).EntryId + (item.LineExtras(j).PriceAmount * 1000000)
                        End If
                        If (j < item.LineExtras.Count - 1) Then
                            extraIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(165130)
                        End If
                    Next
                End If
                ' The remaining four per-line values are appended as they are, one slot per line
                ' in each list.
                itemNotes &= item.cc7ce115fb498d6b9f8f53f7b91ded952
                itemTags &= item.TaxRate
                itemFlags &= item.cb9535d08c14ab1c18cbea675552290fb
                itemCodes &= item.DiscountRate
                ' orderTotal accumulates (RawQuantity + discountAmount) * PriceAmount for each
                ' line. For example, RawQuantity 1500 with PriceAmount 2 adds 3000.
                orderTotal = System.Convert.ToInt64(orderTotal + (item.RawQuantity + discountAmount) * item.PriceAmount)
                itemCount += 1
            Next

            ' The closing lookup value 161191 is appended to every list once, after the last line.
            quantities += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            itemIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            unitIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            prices += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            optionIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            extraIds += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            itemNotes += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            itemTags += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            itemFlags += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)
            itemCodes += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(161191)

            ' noPayType7 is True when there are no payments or none has PayTypeID 7. The pay type
            ' 4 and pay type 2 amounts come from the first payment of that type found, or 0 if
            ' none exists.
            If Not order.InvoicePayments Is Nothing AndAlso order.InvoicePayments.ToList.FindIndex(Function(x) x.PayTypeID = 7) > -1 Then noPayType7 = False Else noPayType7 = True
            Dim foundPayment As RenreNo.Payment = If(order.InvoicePayments Is Nothing, Nothing, order.InvoicePayments.ToList.Find(Function(x) x.PayTypeID = 4))
            payType4Amount = If(foundPayment Is Nothing, 0, foundPayment.Amount)
            foundPayment = If(order.InvoicePayments Is Nothing, Nothing, order.InvoicePayments.ToList.Find(Function(x) x.PayTypeID = 2))
            payType2Amount = If(foundPayment Is Nothing, 0, foundPayment.Amount)
            ' Payments are separated by lookup value 3485. Each payment's seven fields are joined
            ' by lookup value 135191 in a fixed order, from PayBillTypeID to PayTypeID. With no
            ' payments, the empty text itself is sent, not DBNull.
            paymentsText = ""
            If Not order.InvoicePayments Is Nothing Then
                For i = 0 To order.InvoicePayments.Length - 1

                    If Not i = 0 Then paymentsText += c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3485)
                    paymentsText &= order.InvoicePayments(i).PayBillTypeID
                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & order.InvoicePayments(i).Amount
                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & order.InvoicePayments(i).RRN
                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & order.InvoicePayments(i).AccountID
                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & order.InvoicePayments(i).DueDate
                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & order.InvoicePayments(i).Description

                    paymentsText &= c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(135191) & CType(order.InvoicePayments(i).PayTypeID, String)
                Next
            End If

            Dim resultTable As New DataTable()
            ' Using disposes the connection on every exit path, including the Return Nothing
            ' inside the open-failure handler.
            Using connection As New SqlClient.SqlConnection(BaseConnectionString)
                Dim command As New SqlClient.SqlCommand()
                command.Connection = connection
                Dim adapter As New SqlClient.SqlDataAdapter(command)
                Try
                    ' If Open fails, the error is logged with the False flag and DatabaseConnected
                    ' is cleared. The title, message and a critical, right-to-left style are
                    ' stored in the DbFailure fields, and Nothing is returned without running the
                    ' procedure.
                    connection.Open()
                Catch openError As Exception
                    openError.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779098)
                    WriteErrorLog(openError, False)
                    SaleInvoices.DatabaseConnected = False
                    DbFailureTitle = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(3478)
                    DbFailureMessage = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776151)
                    DbFailureStyle = MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRtlReading
                    Return Nothing
                End Try
                ' DatabaseConnected is set to True only after Open succeeds.
                SaleInvoices.DatabaseConnected = True

                command.CommandType = CommandType.StoredProcedure
                ' Each parameter is added and then looked up again by the same lookup value to
                ' assign its Value, so the key passed to Add and the one passed to the indexer
                ' must stay identical.
                command.Parameters.Clear()
                Dim pOrderId = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459), SqlDbType.UniqueIdentifier)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(776459)).Value = order.EntryId
                Dim pOrderNumber = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778779), SqlDbType.Int)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778779)).Value = order.PriceAmount
                Dim pItemIds = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778678), SqlDbType.VarChar)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778678)).Value = itemIds
                Dim pPrices = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132), SqlDbType.VarChar)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777132)).Value = prices
                Dim pItemCodes = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777145), SqlDbType.VarChar)
                ' An empty itemCodes is sent as DBNull, while itemTags becomes DBNull only when it
                ' is Nothing. IIf evaluates both branches, which is harmless here because both are
                ' plain values.
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777145)).Value = IIf(itemCodes = "", DBNull.Value, itemCodes)
                Dim pItemTags = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777456), SqlDbType.VarChar)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777456)).Value = IIf(itemTags Is Nothing, DBNull.Value, itemTags)
                Dim pReference = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777447), SqlDbType.BigInt)
                ' BankAccountCode and the account field are bound as BigInt, while KindCode and
                ' the user field are bound as Int.
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777447)).Value = order.BankAccountCode
                Dim pOrderType = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778754), SqlDbType.Int)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(778754)).Value = order.KindCode
                Dim pFlag = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777229), SqlDbType.Bit)
                ' WorkStationOnline is bound as a Bit parameter.
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777229)).Value = order.WorkStationOnline
                Dim pAccount = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777330), SqlDbType.BigInt)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777330)).Value = order.c40e3f2b71ebb5ab94080980a181985bb
                Dim pUser = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380), SqlDbType.Int)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777380)).Value = order.ceee7d19c818d3be54bc0ef497701db7f
                Dim pPayments = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777403), SqlDbType.VarChar)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777403)).Value = paymentsText
                Dim pShift = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777422), SqlDbType.Int)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777422)).Value = order.c5c2c81f763f82f0df4135063697901ef
                Dim pTable = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777496), SqlDbType.Int)
                ' A PaymentTotal of zero and an AutoComplaintCode of zero are both sent as DBNull
                ' rather than 0.
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777496)).Value = IIf(order.PaymentTotal = 0, DBNull.Value, order.PaymentTotal)
                Dim pDriver = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777469), SqlDbType.Int)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777469)).Value = IIf(order.AutoComplaintCode = 0, DBNull.Value, order.AutoComplaintCode)
                Dim pNote = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525), SqlDbType.NVarChar)
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(777525)).Value = IIf(order.c492122916e71555a4cb39ac8976eb1dd Is Nothing, DBNull.Value, order.c492122916e71555a4cb39ac8976eb1dd)
                Dim pSpare = command.Parameters.Add(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779035), SqlDbType.Int)
                ' The last parameter is always sent as DBNull, whatever the invoice contains.
                command.Parameters(c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779035)).Value = DBNull.Value
                ' CommandText is set after all parameters are bound. Fill runs the procedure on
                ' the connection that is already open and leaves it open, which is why Close is
                ' called explicitly.
                command.CommandText = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779125)
                adapter.Fill(resultTable)
                connection.Close()
            End Using
            ' Assigning to the function name sets the return value, and the function then ends
            ' normally.
            ca0f03721b8a04b8bd6171bb47658feaa = resultTable
        Catch generalError As Exception
            generalError.Source = c1b57895ba0b67ae8de8e16d02e8326c4.c92358b3935084c3742e8af0accbe79fb(779154)
            WriteErrorLog(generalError, True)
            Return Nothing
        End Try
    End Function

End Module
End Namespace
