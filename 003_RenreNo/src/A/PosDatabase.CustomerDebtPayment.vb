' Records a customer debt payment by flattening an invoice request into delimited strings and
' passing them, with many single-value fields, to the PayCustomerDebts stored procedure. First the
' request's payments are sorted and joined into one IDs string. Then each invoice line adds one
' slot to a set of parallel bracketed lists, unless a preset value on the request replaces most of
' those lists. After the procedure fills a DataTable, an HTML fragment is built from request
' fields and the third column of the first result row, and handed to ExecuteQuery. A failed
' connection sets module-level status fields and returns Nothing; any other exception is logged
' and also returns Nothing.
Imports System.Data.SqlClient
Imports LanviRa
Imports System.Data.SqlDbType
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.Security.Cryptography
Imports System.Math
Imports System.Security.Cryptography.X509Certificates
Imports OnBarcode.Barcode
Imports System.Drawing.Imaging
Imports CalraRel

Namespace A
Partial Module PosDatabase
    ''' <summary>
    ''' Returns the table filled by PayCustomerDebts. Callers must expect Nothing both when the
    ''' connection fails and when any later step throws; SaleInvoices.DatabaseConnected is False
    ''' only in the first case.
    ''' </summary>
    Public Function RecordCustomerDebtPayment(ByVal request As SaleInvoices.InvoiceRecord) As System.Data.DataTable
        ' _sum holds the nested amounts of the item in hand: it starts again at 0 for each item.
        Dim _sum As Integer
        Try
            Dim PayList As List(Of RenreNo.Payment) = request.InvoicePayments.ToList()
            ' The three sorts run one after another, so the last one, by received date, sets the
            ' final order. List.Sort is not a stable sort, so the earlier passes do not reliably
            ' decide the order of payments that compare equal on received date.
            PayList.Sort(AddressOf CompareByDueDate)
            PayList.Sort(AddressOf CompareByTransDate)
            PayList.Sort(AddressOf CompareByReceivedDate)
            ' Writing the sorted array back means the IDs string below, and any later reader of
            ' request.InvoicePayments, see payments in the new order.
            request.InvoicePayments = PayList.ToArray
            Dim IDs As String = ""
            Dim _drecievedcash As String
            Dim refferenceid As String
            Dim tarikh As String
            Dim _dbcode As String
            Dim bscode As String
            Dim _dvcode As String
            Dim orz As String
            Dim rrnzz As String
            Dim descz As String
            Dim paybilltpid As String
            Dim Debtsamount As String
            ' Builds one record per payment with seven comma-separated fields, and separates
            ' records with "|". Two payments give "t1,a1,r1,c1,d1,s1,p1|t2,a2,r2,c2,d2,s2,p2"; no
            ' payments leave IDs as "". A comma inside a field such as Description is not escaped.
            For z = 0 To request.InvoicePayments.Length - 1
                If z > 0 Then
                    IDs += "|"
                End If
                IDs += request.InvoicePayments(z).PayBillTypeID & "," & request.InvoicePayments(z).Amount & "," & request.InvoicePayments(z).RRN & "," & request.InvoicePayments(z).AccountID & "," & request.InvoicePayments(z).DueDate & "," & request.InvoicePayments(z).Description & "," & CInt(request.InvoicePayments(z).PayTypeID)
            Next
            ' Each list starts with "[" and is closed with "]" only in the per-line branch. This
            ' is why the branch below resets some of them to "" instead.
            refferenceid = "["
            tarikh = "["
            _dvcode = "["
            bscode = "["
            _dbcode = "["
            orz = "["
            paybilltpid = "["
            _drecievedcash = "["
            Debtsamount = "["
            rrnzz = "["
            descz = "["
            ' The per-line lists are built only when this request field is Nothing or empty.
            ' Otherwise three of the outgoing values come straight from the request.
            If request.c55f6758afcf656e2546f5a6b832c217d Is Nothing OrElse request.c55f6758afcf656e2546f5a6b832c217d = "" Then

                ' Each invoice line fills exactly one slot in every list, so slot n of every list
                ' refers to line n. Two lines give strings like "[x1|x2]"; zero lines give "[]".
                For z = 0 To request.InvoiceLines.Count - 1

                    ' The separator goes before every slot except the first, which keeps the slot
                    ' count equal across lists even when a line adds nothing to some of them.
                    If z <> 0 Then
                        orz += "|"
                        refferenceid += "|"
                        _dbcode += "|"
                        tarikh += "|"
                        _dvcode += "|"
                        bscode += "|"
                        paybilltpid += "|"
                        _drecievedcash += "|"
                        rrnzz += "|"
                        Debtsamount += "|"
                        descz += "|"
                    End If
                    ' A line's option EntryIds share a single slot, joined by " & ". Options e1
                    ' and e2 give "e1 & e2" inside that slot, and a line with no options leaves
                    ' its slot empty.
                    If Not request.InvoiceLines.Item(z).LineOptions Is Nothing Then
                        For x = 0 To request.InvoiceLines.Item(z).LineOptions.Count - 1
                            bscode &= request.InvoiceLines.Item(z).LineOptions.Item(x).EntryId

                            If x < request.InvoiceLines.Item(z).LineOptions.Count - 1 Then
                                bscode += " & "
                            End If
                        Next
                    End If
                    _sum = 0
                    ' A line with no extras, or an empty extras list, puts its own field in the
                    ' slot. Otherwise the slot holds one entry per extra, joined by " & ".
                    If request.InvoiceLines.Item(z).LineExtras Is Nothing OrElse request.InvoiceLines.Item(z).LineExtras.Count = 0 Then
                        Debtsamount &= request.InvoiceLines.Item(z).ccc897a05e559c6e9c349ba57accc34e7
                    Else
                        For x = 0 To request.InvoiceLines.Item(z).LineExtras.Count - 1
                            ' Each extra appends the result of EntryId + PriceAmount * 1000000, so
                            ' the price is scaled by a million before it is combined with the
                            ' entry id.
                            Debtsamount &= request.InvoiceLines.Item(z).LineExtras.Item(x).EntryId + (request.InvoiceLines.Item(z).LineExtras.Item(x).PriceAmount * 1000000)
                            _sum += request.InvoiceLines.Item(z).LineExtras.Item(x).RawQuantity
                            If x < request.InvoiceLines.Item(z).LineExtras.Count - 1 Then
                                Debtsamount += " & "
                            End If
                        Next
                    End If

                    _dvcode &= request.InvoiceLines.Item(z).cc7ce115fb498d6b9f8f53f7b91ded952
                    tarikh &= request.InvoiceLines.Item(z).cb9535d08c14ab1c18cbea675552290fb
                    _dbcode &= request.InvoiceLines.Item(z).TaxRate
                    refferenceid &= request.InvoiceLines.Item(z).GoodsCode
                    orz &= request.InvoiceLines.Item(z).cf7a6366434bf996f0c01b7c276b8a1e1
                    ' Received cash per item is its own amount plus its own nested amounts (_sum).
                    ' Example: item one has its own 100 and nested amounts 10 and 20, giving 130.
                    ' Item two has its own 50 and no nested list, giving 50.
                    _drecievedcash &= CDec(request.InvoiceLines.Item(z).RawQuantity) + _sum
                    ' The sign depends on the whole request, not on the line. When KindCode is 6
                    ' or 8, a line PriceAmount of 250 is written as -250; for any other KindCode
                    ' it stays 250.
                    paybilltpid &= If(request.KindCode = 6 Or request.KindCode = 8, -1, 1) * request.InvoiceLines.Item(z).PriceAmount
                    rrnzz &= request.InvoiceLines.Item(z).DiscountRate
                    descz &= request.InvoiceLines.Item(z).cf7ab7a87a53ca1e9d531e274dd74e8d6
                Next
                ' Closing brackets are added only after all lines, so the procedure receives each
                ' list as one bracketed, "|"-separated string.
                _dvcode += "]"
                bscode += "]"
                tarikh += "]"
                _dbcode += "]"
                refferenceid += "]"
                orz += "]"
                paybilltpid += "]"
                _drecievedcash += "]"
                Debtsamount += "]"
                rrnzz += "]"
                descz += "]"

            Else
                ' With the preset value, the reference, amount and cash lists come from three
                ' request fields as they are. The cleared lists become "" so that the IIf checks
                ' below send DBNull where they test for "". _dvcode and bscode are not reset here
                ' and keep their opening "[".
                refferenceid = request.c55f6758afcf656e2546f5a6b832c217d
                orz = ""
                paybilltpid = request.c824e9c01bc38951cee8787bd4e8ec0e0
                _drecievedcash = request.c465cca3bba501d4f47e290be5f86a8ed
                Debtsamount = ""
                rrnzz = ""
                tarikh = ""
                _dbcode = ""
                descz = ""
            End If
            Dim dt1 As New DataTable
            ' Both the connect timeout in the connection string and the command timeout are set to
            ' 60 seconds, so opening and running the procedure each get that long.
            Using sqlConnection As New SqlConnection(BaseConnectionString & "; Connect Timeout=60")
                Dim command As New SqlCommand
                command.Connection = sqlConnection
                command.CommandTimeout = 60
                Dim da As New SqlDataAdapter(command)
                ' Only a failure to open is handled here. It logs with source "59888", marks the
                ' database as disconnected, fills the failure title, message and message-box style
                ' from module-level fields, and returns Nothing before any parameter is built.
                Try
                    sqlConnection.Open()
                Catch ex As Exception
                    ex.Source = "59888"
                    WriteErrorLog(ex, False)
                    SaleInvoices.DatabaseConnected = False
                    DbFailureTitle = "بدی های مشتری"
                    DbFailureMessage = "خطایی در اتصال به پایگاه داده رخ داده است. لطفا با پشتیبانی نرم افزار تماس بگیرید."
                    DbFailureStyle = vbCritical + vbMsgBoxRtlReading
                    Return Nothing
                End Try
                ' Reset to True on every successful open, so a flag left False by an earlier
                ' failure clears once the connection works again.
                SaleInvoices.DatabaseConnected = True
                command.CommandType = CommandType.StoredProcedure
                ' The command is new, so Clear has nothing to remove. Parameter names must match
                ' those the stored procedure declares; each value comes from whatever field is
                ' assigned to it.
                command.Parameters.Clear()
                Dim PARAM1 As SqlParameter = command.Parameters.Add("@Token", SqlDbType.UniqueIdentifier)
                command.Parameters("@Token").Value = request.EntryId
                Dim PARAM2 As SqlParameter = command.Parameters.Add("@CustomerDebtsAmount", SqlDbType.VarChar)
                command.Parameters("@CustomerDebtsAmount").Value = paybilltpid
                Dim PARAM3 As SqlParameter = command.Parameters.Add("@OrganizationCode", SqlDbType.VarChar)
                command.Parameters("@OrganizationCode").Value = orz
                Dim PARAM4 As SqlParameter = command.Parameters.Add("@BarsCodeFacterSelected", SqlDbType.VarChar)
                command.Parameters("@BarsCodeFacterSelected").Value = refferenceid
                Dim PARAM5 As SqlParameter = command.Parameters.Add("@ReceivedCash", SqlDbType.VarChar)
                command.Parameters("@ReceivedCash").Value = _drecievedcash
                command.Parameters.Add("@Description", SqlDbType.NVarChar)
                ' IIf evaluates both branches, which is harmless here because both are plain
                ' values. An empty string is sent as DBNull rather than as "".
                command.Parameters("@Description").Value = IIf(_dvcode = "", DBNull.Value, _dvcode)
                Dim PARAMz As SqlParameter = command.Parameters.Add("@NoghatMadade", SqlDbType.NVarChar)
                command.Parameters("@NoghatMadade").Value = IIf(Debtsamount = "", DBNull.Value, Debtsamount)
                command.Parameters.Add("@BarsCodeAtStation", SqlDbType.VarChar)
                command.Parameters("@BarsCodeAtStation").Value = IIf(rrnzz = "", DBNull.Value, rrnzz)
                Dim PARAM6 As SqlParameter = command.Parameters.Add("@BarsCodeList", SqlDbType.VarChar)
                command.Parameters("@BarsCodeList").Value = IIf(bscode = "", DBNull.Value, bscode)
                Dim PARAM7 As SqlParameter = command.Parameters.Add("@OpUserIDAtStation", SqlDbType.Int)
                command.Parameters("@OpUserIDAtStation").Value = request.KindCode
                command.Parameters.Add("@WorkStationOnline", SqlDbType.Bit)
                command.Parameters("@WorkStationOnline").Value = request.WorkStationOnline
                Dim PARAM8 As SqlParameter = command.Parameters.Add("@StationCode", SqlDbType.Int)
                command.Parameters("@StationCode").Value = request.PriceAmount
                Dim PARAM9 As SqlParameter = command.Parameters.Add("@HakemiatID", SqlDbType.Int)
                command.Parameters("@HakemiatID").Value = request.HakemiatCode
                Dim PARAM10 As SqlParameter = command.Parameters.Add("@BarsoamCustomerSlipCodeBank", SqlDbType.NVarChar)
                ' Each customer field falls back to DBNull when there is no customer object or
                ' when the field itself is Nothing, so a missing customer never throws here.
                command.Parameters("@BarsoamCustomerSlipCodeBank").Value = If(request.InvoiceCustomer IsNot Nothing AndAlso request.InvoiceCustomer.c1d40581b2c48f7d954a8add9f700003f IsNot Nothing, request.InvoiceCustomer.c1d40581b2c48f7d954a8add9f700003f, DBNull.Value)
                command.Parameters.Add("@BarsoamCustomerSlipSSN", SqlDbType.VarChar)
                command.Parameters("@BarsoamCustomerSlipSSN").Value = If(request.InvoiceCustomer IsNot Nothing AndAlso request.InvoiceCustomer.PhoneNumber IsNot Nothing, request.InvoiceCustomer.PhoneNumber, DBNull.Value)
                command.Parameters.Add("@BarsoamCustomerSlipBankBranchName", SqlDbType.NVarChar)
                command.Parameters("@BarsoamCustomerSlipBankBranchName").Value = If(request.InvoiceCustomer IsNot Nothing AndAlso request.InvoiceCustomer.Name IsNot Nothing, request.InvoiceCustomer.Name, DBNull.Value)
                Dim PARAM19 As SqlParameter = command.Parameters.Add("@PayType", SqlDbType.Int)
                ' A missing customer or a CustomerNumber of 0 are both sent as DBNull, so 0 never
                ' reaches the procedure.
                command.Parameters("@PayType").Value = If(request.InvoiceCustomer Is Nothing OrElse request.InvoiceCustomer.CustomerNumber = 0, DBNull.Value, request.InvoiceCustomer.CustomerNumber)
                command.Parameters.Add("@Satr", SqlDbType.Int)
                ' Zero is treated as "not set" and sent as DBNull. The same rule applies to
                ' PaymentKind and ChargeKind below.
                command.Parameters("@Satr").Value = If(request.c721d57809c068ed7895efed83fc39d3d = 0, DBNull.Value, request.c721d57809c068ed7895efed83fc39d3d)
                Dim PARAM21 As SqlParameter = command.Parameters.Add("@SetMobileNo", SqlDbType.Int)
                command.Parameters("@SetMobileNo").Value = request.SetMobileNumber
                Dim PARAM22 As SqlParameter = command.Parameters.Add("@NationalCode", SqlDbType.BigInt)
                command.Parameters("@NationalCode").Value = request.c40e3f2b71ebb5ab94080980a181985bb
                Dim PARAM23 As SqlParameter = command.Parameters.Add("@OrganID", SqlDbType.Int)
                command.Parameters("@OrganID").Value = request.c2e456b3d1c0f62e7346a8229792c9a09
                Dim PARAM24 As SqlParameter = command.Parameters.Add("@Niroo", SqlDbType.Int)
                command.Parameters("@Niroo").Value = request.ceee7d19c818d3be54bc0ef497701db7f
                Dim PARAM25 As SqlParameter = command.Parameters.Add("@PaymentType", SqlDbType.Int)
                command.Parameters("@PaymentType").Value = IIf(request.PaymentKind = 0, DBNull.Value, request.PaymentKind)
                Dim PARAM26 As SqlParameter = command.Parameters.Add("@PaidCode", SqlDbType.Int)
                command.Parameters("@PaidCode").Value = CurrentStation.cb9535d08c14ab1c18cbea675552290fb
                Dim PARAM27 As SqlParameter = command.Parameters.Add("@CashShabaCode", SqlDbType.Char, 10)
                ' A value made only of spaces counts as empty and becomes DBNull. Any other value
                ' is sent unchanged, spaces included, into a fixed ten-character parameter.
                command.Parameters("@CashShabaCode").Value = If(request.NationalIdCode IsNot Nothing AndAlso request.NationalIdCode.Replace(" ", "") <> "", request.NationalIdCode, DBNull.Value)
                Dim PARAM28 As SqlParameter = command.Parameters.Add("@IDs", SqlDbType.VarChar)
                command.Parameters("@IDs").Value = IDs
                command.Parameters.Add("@AppType", SqlDbType.Int)
                command.Parameters("@AppType").Value = request.c5c2c81f763f82f0df4135063697901ef
                Dim PARAM29 As SqlParameter = command.Parameters.Add("@Shenaseyeghabz", SqlDbType.BigInt)
                ' The first field is used unless it equals its type's default. Otherwise the
                ' second field is used, and if that is 0 as well, DBNull is sent.
                command.Parameters("@Shenaseyeghabz").Value = If(request.c429bc811d113b07b05f5aa2cc2fe5776 = Nothing, If(request.c07398caf0b2e1d589721f0c4c22a0093 = 0, DBNull.Value, request.c07398caf0b2e1d589721f0c4c22a0093), request.c429bc811d113b07b05f5aa2cc2fe5776)
                Dim PARAM30 As SqlParameter = command.Parameters.Add("@MobileNo", SqlDbType.VarChar)
                ' Only Nothing becomes DBNull here. In the preset branch tarikh is "", so an empty
                ' string is sent, unlike the parameters that test for "".
                command.Parameters("@MobileNo").Value = IIf(tarikh Is Nothing, DBNull.Value, tarikh)
                command.Parameters.Add("@BankAccountID", SqlDbType.BigInt)
                command.Parameters("@BankAccountID").Value = request.BankAccountCode
                Dim PARAM31 As SqlParameter = command.Parameters.Add("@Shaba", SqlDbType.VarChar)
                command.Parameters("@Shaba").Value = IIf(_dbcode Is Nothing, DBNull.Value, _dbcode)
                Dim PARAM32 As SqlParameter = command.Parameters.Add("@AutocomplaintID", SqlDbType.Int)
                ' In Visual Basic, comparing a number with Nothing compares it with 0, so an id or
                ' total of 0 is sent as DBNull.
                command.Parameters("@AutocomplaintID").Value = IIf(request.AutoComplaintCode = Nothing, DBNull.Value, request.AutoComplaintCode)
                Dim PARAM33 As SqlParameter = command.Parameters.Add("@TotalPayment", SqlDbType.Int)
                command.Parameters("@TotalPayment").Value = IIf(request.PaymentTotal = Nothing, DBNull.Value, request.PaymentTotal)
                Dim PARAM34 As SqlParameter = command.Parameters.Add("@ExtraparamToGetRID", SqlDbType.NVarChar, 8000)
                command.Parameters("@ExtraparamToGetRID").Value = IIf(request.c492122916e71555a4cb39ac8976eb1dd Is Nothing, DBNull.Value, request.c492122916e71555a4cb39ac8976eb1dd)
                Dim PARAM35 As SqlParameter = command.Parameters.Add("@IsNetworkPayment", SqlDbType.Bit)
                ' The flag is set when either source reports a network payment.
                command.Parameters("@IsNetworkPayment").Value = request.c4464569a35a28c3867cc509b97f96905 Or request.Is114Pay
                Dim PARAM36 As SqlParameter = command.Parameters.Add("@IsChargePayment", SqlDbType.Bit)
                command.Parameters("@IsChargePayment").Value = request.IsChargePay
                Dim PARAM37 As SqlParameter = command.Parameters.Add("@ChargeType", SqlDbType.Int)
                command.Parameters("@ChargeType").Value = If(request.ChargeKind = 0, DBNull.Value, request.ChargeKind)
                Dim PARAM38 As SqlParameter = command.Parameters.Add("@DestAmount", SqlDbType.Int)
                command.Parameters("@DestAmount").Value = request.DestinationAmount
                Dim PARAM39 As SqlParameter = command.Parameters.Add("@PersonID", SqlDbType.Int)
                command.Parameters("@PersonID").Value = request.c86bf9c6366cc1833974872fbb02b199d
                command.CommandText = "PayCustomerDebts"
                ' The connection is already open, so the adapter leaves it open. The row count it
                ' returns is not used later.
                Dim td As Integer = da.Fill(dt1)
                sqlConnection.Close()
            End Using
            ' Builds the start of an HTML fragment with right-aligned text blocks and table rows.
            ' Boolean fields show a check mark when true, and empty or default values show as
            ' blank cells.
            Dim tilogospamerr As Object = "<br><br>" + If(request.MunicipalCode IsNot Nothing AndAlso request.MunicipalCode.Replace(" ", "") <> "", "<Div style=""text-align:right;""><span style=""font-size:14px; color:Black;""><br>" + request.MunicipalCode + "<br>", "") + "</span></Div>" + If(request.c8f58ac8341c9c99d15f690537c22ddd7 IsNot Nothing AndAlso request.c8f58ac8341c9c99d15f690537c22ddd7.Replace(" ", "") <> "", "<Div style=""text-align:right;""><span style=""font-size:14px; color:Black;""><br>" + request.c8f58ac8341c9c99d15f690537c22ddd7 + "<br>", "") + "</span></Div><table style=""border-collapse:collapse; width:100%;font-size:10px; color:Black; BORDER=1; FRAME=BOX; line-height:90%;""><tr height='1px' style=""background-color: Cornsilk ;""><th width='1%'>" + If(request.cadc2b48b1b7bf6c8a7a2d76e25a9a893, "✓", "") + "</th></tr><tr height='1px'><th width='17%'>" & If(request.OtherDebtKind = Nothing, "", request.OtherDebtKind) & "</th><th width='17%'>" & If(request.YearNumber = Nothing, "", request.YearNumber) & "</th></tr>"
            ' The description cell is filled only when descz has content besides brackets and
            ' separators, so "[||]" gives an empty cell. Reading Rows(0).Item(2) needs at least
            ' one result row with three columns. Without one, the outer Catch returns Nothing even
            ' though the procedure has already run.
            ExecuteQuery(tilogospamerr & If(request.c7eb4c390db4be9abd38b9484bfaaa636 IsNot Nothing AndAlso request.c7eb4c390db4be9abd38b9484bfaaa636 <> "", "<Div style=""text-align:right;""><span style=""font-size:14px; color:Black;""><br>" + request.c7eb4c390db4be9abd38b9484bfaaa636 + "<br>", "") & "</span></Div><tr height='1px' style=""background-color: Cornsilk ;""><th width='1%'>" & If(request.cfacb091bb702ad563191d99d0df049a7 = Nothing, "-", "<br>" + request.cfacb091bb702ad563191d99d0df049a7.ToString + "<br>") & "</th></tr><tr height='1px' ><th></th></tr><tr height='1px' style=""background-color: BlanchedAlmond ;""><th width='1%'>" & If(request.c6acb895476c82e400f44ad8be8965a12, "✓", "") & "</th></tr><tr height='1px' style=""background-color: Linen ;""><th width='8%'>" & If(request.c5215a73d80bfae7375ab18fa2912589f, "✓", "") & "</th></tr><tr height='1px'><th width='5%'>" & If(request.c71d3d59aa0768c23552bdb1ec2df3933, "✓", "") & "</th></tr><tr height='1px' style=""background-color: Gainsboro ;""><th width='10%'>" & If(request.cf6cadcdda270978562c1696b7d77247f = Nothing, "", request.cf6cadcdda270978562c1696b7d77247f) & "</th></tr><tr height='1px'><th width='1%'>" & If(descz.Replace("[", "").Replace("]", "").Replace("|", "") = "", "", "<br>" + descz + "<br>") & "</th></tr></table><div style=""text-align:center; font-size:12px;""><br><br>" & dt1.Rows(0).Item(2).ToString & "<br>", False, True, True, 30UI, False, True)
            Return dt1
        Catch ex As Exception
            ' Every error after the connection opens ends here, is logged with the procedure name
            ' as its source, and returns Nothing, leaving DatabaseConnected as True.
            ex.Source = "PayCustomerDebts"
            WriteErrorLog(ex, True)
            Return Nothing
        End Try
    End Function

End Module
End Namespace
