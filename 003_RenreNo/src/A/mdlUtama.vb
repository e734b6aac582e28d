' Commits an occupant payment transaction through the stored procedure spOCustomer_Metrans_Commit
' and returns the procedure's result table. The input's bill payments are reordered, and its
' payment lines are flattened into parallel "#"-joined strings that the procedure receives as
' separate parameters. Before the call, the function sets a print flag on the module-level
' CurrentMetrans from that object's bills. It returns Nothing when the connection cannot open or
' when any step throws, and it logs the error in both cases.
Imports RenreNo.SVR
Imports LanviRa
Imports SergeUtils
Imports System.ServiceModel
Imports Microsoft.VisualBasic.FileIO
Imports OnBarcode.Barcode
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports System.Xml.Serialization
Imports TaxCollectData.Library.TCDataService
Imports TaxCollectData.Library.TcDataServiceClient

Imports SDS = RenreNo.SDS
Imports RenreNo.Integrations
Imports System.ComponentModel


Namespace A
Partial Module mdlUtama

    ''' <summary>
    ''' Returns the first result set that the procedure fills. It returns Nothing in two cases: when
    ''' the connection fails to open, which also sets isOnline to False, or when any exception is
    ''' caught by the outer handler.
    ''' </summary>
    Public Function OccupantMetrTransCommit(ByVal pData As InputMetrans) As DataTable
        Try
            Dim mBayars As List(Of Payment) = pData.mBayars.ToList

            ' Each Sort call reorders the whole list by a single date, so the final order is
            ' decided by ReceivedDate from the last call. ReceivedDate goes through CDate, so a
            ' value that cannot convert throws into the outer Catch.
            mBayars.Sort(Function(x, y) CompareDateConf(x.DueDate, y.DueDate))
            mBayars.Sort(Function(x, y) CompareDateConf(x.TransDate, y.TransDate))
            mBayars.Sort(Function(x, y) CompareDateConf(CDate(x.ReceivedDate), CDate(y.ReceivedDate)))

            ' The sorted array is written back into pData so that the bill string built below
            ' follows the ReceivedDate order.
            pData.mBayars = mBayars.ToArray

            Dim mPayControl As String = ""
            Dim mPayDate As String = ""
            Dim mPayOCCP As String = ""
            Dim mPayRRN As String = ""
            Dim mPayTrans As String = ""
            Dim mPayRound As String = ""
            Dim mPayBanks As String = ""
            Dim mPayDisc As String = ""
            Dim mIdx As Integer = 0
            Dim mTotalPayment As Int64 = 0
            Dim mPayBills As String
            Dim dtret As DataTable
            ' Each payment line adds one element at the same position in all eight strings, with
            ' "#" placed before every element except the first. For example, two lines with
            ' PayDate "a" and "b" give "a#b". With no lines, every string stays empty, and only
            ' @PayTrans is later turned into DBNull because it alone is compared with "".
            For Each m As PaymentLine In pData.PaymentLines
                If mIdx <> 0 Then
                    mPayDate &= "#"
                    mPayControl &= "#"
                    mPayOCCP &= "#"
                    mPayRRN &= "#"
                    mPayTrans &= "#"
                    mPayRound &= "#"
                    mPayBanks &= "#"
                    mPayDisc &= "#"
                End If
                mPayDate &= m.PayDate
                mPayControl &= CStr(m.TotalPaid)
                mPayOCCP &= CStr(m.Amount)
                mPayRRN &= m.RRN
                mPayTrans &= m.TransNo
                mPayRound &= m.Rounded
                mPayBanks &= CStr(m.BankID)
                mPayDisc &= CStr(m.Discount)

                ' Accumulates the sum of Amount times TotalPaid over the lines. For example, a
                ' line with Amount 2 and TotalPaid 5000 plus a line with Amount 1 and TotalPaid
                ' 3000 gives 13000.
                mTotalPayment = Convert.ToInt64(mTotalPayment + m.Amount * m.TotalPaid)

                mIdx += 1
            Next
            mPayControl &= ""
            mPayDate &= ""
            mPayOCCP &= ""
            mPayRRN &= ""
            mPayTrans &= ""
            mPayRound &= ""
            mPayBanks &= ""
            mPayDisc &= ""

            mPayBills = ""
            ' Builds one entry per bill in sorted order, with entries joined by "#". Each entry
            ' writes PayBillTypeID, Amount, RRN, AccountID, DueDate, Description and PayTypeID in
            ' that order, and PayTypeID goes through CInt so the procedure receives a number. CStr
            ' formats DueDate using the current culture.
            For i As Integer = 0 To pData.mBayars.Length - 1
                If i > 0 Then mPayBills &= "#"
                mPayBills &= CStr(pData.mBayars(i).PayBillTypeID)
                mPayBills = mPayBills & "" & CStr(pData.mBayars(i).Amount)
                mPayBills = mPayBills & "" & pData.mBayars(i).RRN
                mPayBills = mPayBills & "" & CStr(pData.mBayars(i).AccountID)
                mPayBills = mPayBills & "" & CStr(pData.mBayars(i).DueDate)
                mPayBills = mPayBills & "" & pData.mBayars(i).Description
                mPayBills = mPayBills & "" & CStr(CInt(pData.mBayars(i).PayTypeID))
            Next

            ' The flag is read from and written to the shared CurrentMetrans, not pData. If that
            ' object has any bill with PayBillTypeID 0, mPrintLastPrint becomes False. If it has
            ' no bills array at all, or no bill has that ID, the flag becomes True.
            Dim mHasMatch As Boolean
            If CurrentMetrans.mBayars IsNot Nothing Then
                Dim mCurrentBayars As List(Of Payment) = CurrentMetrans.mBayars.ToList
                mHasMatch = mCurrentBayars.FindIndex(Function(x) x.PayBillTypeID = 0) > -1
            Else
                mHasMatch = False
            End If
            If mHasMatch Then
                CurrentMetrans.mPrintLastPrint = False
            Else
                CurrentMetrans.mPrintLastPrint = True
            End If

            dtret = New DataTable
            ' The connection string comes from cst. The Using block disposes the connection on
            ' every exit path, including the early Return and exceptions.
            Using cn As New SqlClient.SqlConnection(cst & "")
                Dim cm As New SqlClient.SqlCommand
                cm.Connection = cn
                cm.CommandTimeout = 60
                Dim da As New System.Data.SqlClient.SqlDataAdapter(cm)
                ' If the open fails, the error is logged with the False flag, isOnline is cleared,
                ' and the shared error text, title and button style are set for the caller. The
                ' function then returns Nothing without running the procedure. Reaching the next
                ' line means the connection is open, so isOnline is set back to True.
                Try
                    cn.Open()
                Catch ex As Exception
                    ex.Source = ""
                    logError(ex, False)
                    isOnline = False
                    ErrMsg = ""
                    ErrTitle = ""
                    ErrBtn = vbCritical + vbMsgBoxRtlReading
                    Return Nothing
                End Try
                isOnline = True
                cm.CommandType = CommandType.StoredProcedure
                cm.Parameters.Clear()
                cm.Parameters.Add("@OccupantID", SqlDbType.UniqueIdentifier)
                cm.Parameters("@OccupantID").Value = pData.OccupantID
                Dim spTotalPaid As SqlClient.SqlParameter = cm.Parameters.Add("@TotalPaid", SqlDbType.BigInt)
                cm.Parameters("@TotalPaid").Value = pData.TotalPaid
                cm.Parameters.Add("@CashNonCash", SqlDbType.Int)
                ' Several inputs use a sentinel value to mean "not given" and are sent as DBNull:
                ' CashNonCash NONE here, BankID 0, PrintNum 0, UnpaidMinimum 0, and a Nothing
                ' TokenFilename.
                cm.Parameters("@CashNonCash").Value = IIf(pData.CashNonCash = ENMCashNonCash.NONE, DBNull.Value, pData.CashNonCash)
                cm.Parameters.Add("@PayControl", SqlDbType.VarChar)
                cm.Parameters("@PayControl").Value = mPayControl

                Dim spPayDate As SqlClient.SqlParameter = cm.Parameters.Add("@PayDate", SqlDbType.VarChar)
                cm.Parameters("@PayDate").Value = mPayDate
                Dim spPayOCCP As SqlClient.SqlParameter = cm.Parameters.Add("@PayOCCP", SqlDbType.VarChar)
                cm.Parameters("@PayOCCP").Value = mPayOCCP
                Dim spPayTrans As SqlClient.SqlParameter = cm.Parameters.Add("@PayTrans", SqlDbType.VarChar)
                cm.Parameters("@PayTrans").Value = IIf(mPayTrans = "", DBNull.Value, mPayTrans)
                Dim spPrint As SqlClient.SqlParameter = cm.Parameters.Add("@Print", SqlDbType.Bit)
                cm.Parameters("@Print").Value = pData.DoPrintBill
                cm.Parameters.Add("@AddTCPrintCount", SqlDbType.Bit)
                cm.Parameters("@AddTCPrintCount").Value = pData.DoIncreasePrintCOunter
                Dim spPrintKwitansi As SqlClient.SqlParameter = cm.Parameters.Add("@PrintKwitansi", SqlDbType.Bit)
                cm.Parameters("@PrintKwitansi").Value = pData.PrintBARU
                Dim spPrintRetribusi As SqlClient.SqlParameter = cm.Parameters.Add("@PrintRetribusi", SqlDbType.Bit)
                ' This parameter takes pData.mPrintLastPrint, while the flag computed above was
                ' stored on CurrentMetrans. They match only when both refer to the same object.
                cm.Parameters("@PrintRetribusi").Value = pData.mPrintLastPrint
                cm.Parameters.Add("@CurrentPrintCount", SqlDbType.Bit)
                cm.Parameters("@CurrentPrintCount").Value = pData.ActivatePromo
                Dim spPrintCopy As SqlClient.SqlParameter = cm.Parameters.Add("@PrintCopy", SqlDbType.Bit)
                cm.Parameters("@PrintCopy").Value = pData.PrintCopy
                cm.Parameters.Add("@CurrentPrintCountCC", SqlDbType.Int)
                cm.Parameters("@CurrentPrintCountCC").Value = pData.UserID.LoginGroupID
                Dim spPayBank As SqlClient.SqlParameter = cm.Parameters.Add("@PayBank", SqlDbType.Int)
                cm.Parameters("@PayBank").Value = If(pData.BankID = 0, DBNull.Value, pData.BankID)
                Dim spEDCBCA As SqlClient.SqlParameter = cm.Parameters.Add("@EDCBCA", SqlDbType.BigInt)
                cm.Parameters("@EDCBCA").Value = pData.BankAccountID
                Dim spPostingID As SqlClient.SqlParameter = cm.Parameters.Add("@PostingID", SqlDbType.Int)
                cm.Parameters("@PostingID").Value = pData.PostingID
                Dim spPayBillTypeID As SqlClient.SqlParameter = cm.Parameters.Add("@PayBillTypeID", SqlDbType.Int)
                cm.Parameters("@PayBillTypeID").Value = pData.PayBillTypeID
                cm.Parameters.Add("@PayBillType", SqlDbType.NVarChar)
                cm.Parameters("@PayBillType").Value = mPayBills
                Dim spPrepaidSubsLastPeriod As SqlClient.SqlParameter = cm.Parameters.Add("@PrepaidSubsLastPeriodOnly", SqlDbType.Int)
                cm.Parameters("@PrepaidSubsLastPeriodOnly").Value = pData.PrepaidSubsLastPeriodOnly
                Dim ScheduleUtilBillID As SqlClient.SqlParameter = cm.Parameters.Add("@ScheduleUtilBillID", SqlDbType.BigInt)
                cm.Parameters("@ScheduleUtilBillID").Value = pData.ScheduleUtilBillID
                cm.Parameters.Add("@RRN", SqlDbType.VarChar)
                cm.Parameters("@RRN").Value = IIf(mPayRRN Is Nothing, DBNull.Value, mPayRRN)
                Dim spPrintNum As SqlClient.SqlParameter = cm.Parameters.Add("@PrintNum", SqlDbType.Int)
                cm.Parameters("@PrintNum").Value = IIf(pData.PrintNum = 0, DBNull.Value, pData.PrintNum)
                Dim spUnpaidMinimum As SqlClient.SqlParameter = cm.Parameters.Add("@UnpaidMinimum", SqlDbType.Int)
                cm.Parameters("@UnpaidMinimum").Value = IIf(pData.UnpaidMinimum = 0, DBNull.Value, pData.UnpaidMinimum)
                Dim spTokenFilename As SqlClient.SqlParameter = cm.Parameters.Add("@TokenFilename", SqlDbType.NVarChar)
                cm.Parameters("@TokenFilename").Value = IIf(pData.TokenFilename Is Nothing, DBNull.Value, pData.TokenFilename)
                Dim spPayRound As SqlClient.SqlParameter = cm.Parameters.Add("@PayRound", SqlDbType.NVarChar)
                cm.Parameters("@PayRound").Value = IIf(mPayRound Is Nothing, DBNull.Value, mPayRound)
                Dim spPayBanks As SqlClient.SqlParameter = cm.Parameters.Add("@PayBanks", SqlDbType.VarChar)
                cm.Parameters("@PayBanks").Value = IIf(mPayBanks Is Nothing, DBNull.Value, mPayBanks)
                cm.Parameters.Add("@PayDisc", SqlDbType.VarChar)
                cm.Parameters("@PayDisc").Value = IIf(mPayDisc Is Nothing, DBNull.Value, mPayDisc)
                Dim spRoundingAmount As SqlClient.SqlParameter = cm.Parameters.Add("@PayRoundingAmount", SqlDbType.Int)
                cm.Parameters("@PayRoundingAmount").Value = pData.PayRoundAmount
                Dim spCardNumber As SqlClient.SqlParameter = cm.Parameters.Add("@CardNumber", SqlDbType.VarChar)
                ' A card number shorter than five characters is sent as DBNull. For example,
                ' "1234" becomes null, while "12345" is sent as is.
                cm.Parameters("@CardNumber").Value = IIf(pData.CardNumber Is Nothing OrElse pData.CardNumber.Length < 5, DBNull.Value, pData.CardNumber)
                Dim spLoginName As SqlClient.SqlParameter = cm.Parameters.Add("@LoginName", SqlDbType.NVarChar)
                ' The login name comes from the shared CurrentMetrans user, not from pData.UserID,
                ' which supplied the login group ID above.
                cm.Parameters("@LoginName").Value = IIf(CurrentMetrans.UserID.LoginName Is Nothing OrElse CurrentMetrans.UserID.LoginName Is Nothing, DBNull.Value, CurrentMetrans.UserID.LoginName)
                cm.Parameters.Add("@TransactionType", SqlDbType.TinyInt)
                cm.Parameters("@TransactionType").Value = pData.TransactionType
                ' The command text is set last, after all parameters are added. Fill runs on the
                ' already open connection, so the connection stays open until the explicit Close.
                cm.CommandText = "spOCustomer_Metrans_Commit"
                ' Fill returns the number of rows loaded into dtret. Only dtret itself is used
                ' afterwards.
                Dim zu = da.Fill(dtret)
                cn.Close()
            End Using
            OccupantMetrTransCommit = dtret
        Catch ex As Exception
            ex.Source = "spOCustomer_Metrans_Commit"
            logError(ex, True)
            OccupantMetrTransCommit = Nothing
        End Try
    End Function
End Module
End Namespace
