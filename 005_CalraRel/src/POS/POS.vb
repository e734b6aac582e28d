' Runs one card payment on a POS terminal driver chosen by comparing BankName with pooled strings,
' and reports the result through events. btbDoSyncPayment_Click stores the amounts, invoice
' numbers and barcode in shared fields, starts DoPayment on a new thread and arms a 10-second
' ResponseTimer; DoPayment builds a fresh driver for the selected bank and hands it the payment.
' The payment ends either with a driver's POSResponse event, which one handler serves for every
' driver, or with tim_Elapsed on its 18th tick calling PortClose. Both paths stop the timer, close
' the driver's connection and raise OnDone at most once per payment through the Raised flag. A
' driver's request for acknowledgment is relayed as WaiteforAck, and the caller answers through
' Set_Ack_Nack. When GetLog is set, the accumulated paymentLog text is appended to a file under
' the application base directory, and that file is rotated once it passes 10,000,000 bytes.
Imports CalraRel.POS.POSSaman
Imports CalraRel.POS.POSMellat
Imports CalraRel.POS.POSParsian
Imports CalraRel.POS.POSPasargad
Imports CalraRel.POS.POSIranKish
Imports CalraRel.POS.POSNovin
Imports System.Threading
Imports System.IO
Imports CalraRel.POS.POSSadad
Imports CalraRel.Runtime

Namespace POS
    Public Class POS

#Region "Vars"
        ''' <summary>
        ''' Running history of payments: each start appends the total amount and each response
        ''' appends its code and RRN; every log write outputs the whole string accumulated so far,
        ''' not only the newest part.
        ''' </summary>
        Dim paymentLog As String

        ''' <summary>
        ''' Only the driver built in the first BankName branch of DoPayment receives these, so they
        ''' must be set before a payment starts.
        ''' </summary>
        Public NowDate As Int32
        Public NowTime As Int32
        ''' <summary>
        ''' Raised with the driver's data by the response handler, or with a made-up result carrying
        ''' ResponseCode 100 by PortClose; the Raised flag allows one raise per payment.
        ''' </summary>
        Public Event OnDone(SamanData As POSResponseData)
        ''' <summary>
        ''' Relayed unchanged from any driver's POSWaitforAck; the reply goes back to that driver's
        ''' Ack fields through Set_Ack_Nack.
        ''' </summary>
        Public Event WaiteforAck(POSResponse As POSResponseData)

        ''' <summary>
        ''' _PortType is compared with pooled string 9929 to choose which driver constructor
        ''' overload is used.
        ''' </summary>
        Private _PortType As String
        Private _IPValorCOMName As String
        ''' <summary>
        ''' Held as text although the constructor receives an Integer; DoPayment converts it back
        ''' with CInt.
        ''' </summary>
        Private _PortValorBaudrate As String
        Private _ProtocolType As String

        ''' <summary>
        ''' Every method compares this with pooled strings to pick the driver field; a name that
        ''' matches none makes those methods do nothing.
        ''' </summary>
        Public BankName As String

        ''' <summary>
        ''' Worker that runs DoPayment; a new payment aborts it if it is still alive.
        ''' </summary>
        Dim paymentThread As Thread

        Dim _AttemptcountForExceptionEndTransaction As Integer

        Public ExitPayBill As Boolean

        ''' <summary>
        ''' The stream and writer are reopened for each log write and closed right after it, and all
        ''' three logging blocks share them.
        ''' </summary>
        Dim MessagesFile As FileStream
        Dim MessagesSW As StreamWriter


        ''' <summary>
        ''' Ticks every 10,000 ms, so the close on the 18th tick in tim_Elapsed comes about 180
        ''' seconds after a start when Count begins at 0.
        ''' </summary>
        Private WithEvents ResponseTimer As New System.Timers.Timer(10000)
        ''' <summary>
        ''' These are Shared, so every POS instance sees the values from the most recent
        ''' btbDoSyncPayment call, and DoPayment reads them on its worker thread.
        ''' </summary>
        Shared theTotalAmount As ULong
        Shared theInvoiceNumbers() As String
        Shared theTitleInvoiceNumbers() As String
        Shared theSaleBarcode As String

        ''' <summary>
        ''' All eight driver fields are WithEvents, so one handler can subscribe to each driver's
        ''' POSResponse and POSWaitforAck; DoPayment assigns only the field chosen by BankName.
        ''' </summary>
        Public WithEvents theSamanPOS As POSSaman
        Public WithEvents theMellatPOS As POSMellat
        Public WithEvents theParsianPOS As POSParsian
        Public WithEvents thePasargadPOS As POSPasargad
        Public WithEvents theIranKishPOS As POSIranKish
        Public WithEvents theNovinPOS As POSNovin
        Public WithEvents theOmidPay As POSOmidPay
        Public WithEvents theSadad As POSSadad

        ''' <summary>
        ''' Tick counter for ResponseTimer: it is zeroed only in the constructor, and tim_Elapsed
        ''' acts only when it equals exactly 18.
        ''' </summary>
        Public Count As Integer
        ''' <summary>
        ''' Cleared at each payment start and set before the first OnDone, so whichever of timeout
        ''' or response comes second raises nothing.
        ''' </summary>
        Public Raised As Boolean


        Dim _NewVerificationHesab As Boolean
        Dim _Line_QRHesab As Boolean

        ''' <summary>
        ''' These settings are stored by the constructor and passed unchanged to the driver
        ''' constructors and pay calls in DoPayment.
        ''' </summary>
        Dim _PurchaseIDHesab As String
        Dim _RegistrationIDHesab As String

        Dim _SerialNoHesab As String
        Dim _AcceptorIDHesab As String

        Dim _TerminalNoHesab As String

        ''' <summary>
        ''' POSTest swaps the amounts for fixed test values; GetLog turns on the file writes at
        ''' payment start, on timeout and on each driver response.
        ''' </summary>
        Public POSTest As Boolean
        Public GetLog As Boolean

        ''' <summary>
        ''' Result passed through OnDone and WaiteforAck; PortClose fills only ResponseFa and
        ''' ResponseCode, so Successful stays False and the other fields keep their defaults.
        ''' </summary>
        Public Structure POSResponseData

            Dim Successful As Boolean

            Dim CardNumber As String
            Dim CardNumberFull As String
            Dim AffectedAmount As Integer
            Public Amount As Integer
            Dim SNumber As String
            Dim TraceNumber As String
            Dim RRN As String
            Dim TerminalID As String
            Dim ResponseCode As Integer
            Dim ResponseFa As String
            Dim ResponseEn As String
            Dim DateAndTime As String
            Dim Date_Fa As String
            Dim [Date] As String
            Dim Time As String
        End Structure

        ''' <summary>
        ''' One line of a payment: DoPayment sends every Amount, but it keeps AccountID and
        ''' PurchaseID only when they are non-null, and IBAN only when it is longer than 10
        ''' characters.
        ''' </summary>
        Public Structure PayStruct
            ''' <summary>
            ''' پاس هوشمند
            ''' </summary>
            Dim AccountID As String
            ''' <summary>
            ''' شماره خرید 
            ''' </summary>
            Dim PurchaseID As String
            ''' <summary>
            ''' مبلغ
            ''' </summary>
            Dim Amount As Int64
            'شماره شبا
            Dim IBAN As String


        End Structure


#End Region

        ''' <summary>
        ''' Only stores settings: no driver or port is opened until a payment starts.
        ''' </summary>
        Sub New(ByVal _PortType As String, ByVal _IPValorCOMName As String, ByVal _PortValorBaudrate As Integer, ByVal _BankName As String,
                ByVal _ProtocolType As String, ByVal _NewVerification As Boolean, ByVal _Line_QR As Boolean, ByVal _PurchaseID As String, ByVal _RegistrationID As String, _TerminalNo As String, _AcceptorID As String, _SerialNo As String)
            Try
                Raised = False
                Count = 0
                ExitPayBill = False


                Me._PortType = _PortType
                Me._IPValorCOMName = _IPValorCOMName
                Me._PortValorBaudrate = _PortValorBaudrate
                BankName = _BankName
                Me._ProtocolType = _ProtocolType

                _NewVerificationHesab = _NewVerification
                _Line_QRHesab = _Line_QR
                _PurchaseIDHesab = _PurchaseID
                _RegistrationIDHesab = _RegistrationID

                _SerialNoHesab = _SerialNo
                _TerminalNoHesab = _TerminalNo

                _AcceptorIDHesab = _AcceptorID
            Catch ex As Exception
                ex.Source = StringPool.GetString(10169)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub

        ''' <summary>
        ''' Starts a payment and returns at once; the outcome arrives later through OnDone. iStep
        ''' records the last stage reached and ends the logged Source, so with POSTest on and an
        ''' empty PaymentAmount array, PaymentAmount(0) throws while iStep is 2.
        ''' </summary>
        Public Sub btbDoSyncPayment_Click(PaymentAmount() As PayStruct, InvoiceNumber() As String, TitleInvoiceNumber() As String, Barcode As String)
            Dim iStep As Integer = 0
            Try
                If GetLog Then
                    Try
                        ' Closes any writer left open by an earlier failed write before the file
                        ' is reopened.
                        If MessagesSW IsNot Nothing Then
                            MessagesSW.Close()
                        End If
                        If MessagesFile IsNot Nothing Then
                            MessagesFile.Close()
                        End If
                        'تعريف مسير محل ذخيره كردن فايل
                        Dim sPath As String = System.AppDomain.CurrentDomain.BaseDirectory & StringPool.GetString(9688)
                        ' A file over 10,000,000 bytes is renamed with the current time inserted
                        ' between two pooled strings, so the next step creates a new file; the
                        ' size check reads the whole file into memory.
                        If System.IO.File.Exists(sPath) AndAlso System.IO.File.ReadAllBytes(sPath).Length > 10000000 Then
                            Rename(sPath, sPath & StringPool.GetString(126) & CStr(DateTime.Now) & StringPool.GetString(129))
                        End If
                        ' Uses Create when the file is missing and Append otherwise; the single
                        ' line is flushed and both objects are closed, so the file is not held
                        ' open between writes.
                        If Not System.IO.File.Exists(sPath) Then
                            MessagesFile = New FileStream(sPath, FileMode.Create)
                            MessagesSW = New StreamWriter(MessagesFile)
                        Else
                            MessagesFile = New FileStream(sPath, FileMode.Append)
                            MessagesSW = New StreamWriter(MessagesFile)
                        End If
                        ' Writes the history before this payment's total is appended further down.
                        MessagesSW.WriteLine(StringPool.GetString(9711) & paymentLog)
                        MessagesSW.Flush()
                        MessagesSW.Close()
                        MessagesFile.Close()
                    Catch ex As Exception
                        ex.Source = StringPool.GetString(9740)
                        ErrorLogger.LogException(ex, False)

                    End Try
                End If
                iStep += 1
                Raised = False
                If paymentThread IsNot Nothing AndAlso paymentThread.IsAlive Then
                    ' Stops a previous worker that is still inside DoPayment before a new one is
                    ' started.
                    paymentThread.Abort()
                End If
                iStep += 1
                ' In test mode the first line becomes 10000 when BankName matches pooled string
                ' 9765 or the line has an AccountID, and 2000 otherwise; a second line becomes
                ' 500. For example, two lines with no AccountID under another bank give a total of
                ' 2500.
                If POSTest Then
                    If BankName = StringPool.GetString(9765) Then
                        PaymentAmount(0).Amount = 10000
                    ElseIf PaymentAmount(0).AccountID IsNot Nothing Then
                        PaymentAmount(0).Amount = 10000
                    Else
                        PaymentAmount(0).Amount = 2000
                    End If
                    If PaymentAmount.Length > 1 Then
                        PaymentAmount(1).Amount = 500
                    End If
                End If
                iStep += 1
                ' Reset before summing because the Shared field keeps the previous payment's
                ' total; an empty array leaves it at 0.
                theTotalAmount = 0
                For i As Integer = 0 To PaymentAmount.Length - 1
                    theTotalAmount = CULng(theTotalAmount + PaymentAmount(i).Amount)
                Next
                ' Array assignment stores the caller's arrays themselves, so changes the caller
                ' makes before the worker reads them are seen.
                theInvoiceNumbers = InvoiceNumber
                theTitleInvoiceNumbers = TitleInvoiceNumber
                theSaleBarcode = Barcode
                iStep += 1
                ' Only these six pooled names start a worker and the timer; for any other name
                ' nothing is sent and OnDone is never raised.
                If BankName = StringPool.GetString(9782) Or BankName = StringPool.GetString(9793) Or BankName = StringPool.GetString(9765) Or BankName = StringPool.GetString(9806) Or BankName = StringPool.GetString(9823) Or BankName = StringPool.GetString(9838) Then
                    paymentThread = New Thread(AddressOf DoPayment)
                    ' ToArray gives the worker its own copy of the array, so the caller's later
                    ' edits to its elements do not reach it.
                    paymentThread.Start(PaymentAmount.ToArray())
                    ResponseTimer.Enabled = True
                    ResponseTimer.Start()
                    paymentLog += StringPool.GetString(9849) & CStr(theTotalAmount)
                End If
                iStep += 1
            Catch ex As Exception
                ex.Source = StringPool.GetString(9882) & CStr(iStep)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub

        ''' <summary>
        ''' Runs on the worker thread. It splits the lines into arrays, releases any earlier driver
        ''' for the bank, builds a new driver on the configured port and calls its pay method; the
        ''' result comes back through the driver events handled further down.
        ''' </summary>
        Private Sub DoPayment(Payments() As PayStruct)
            Try
                Dim PurchaseIDs As New List(Of String)
                Dim AccountIDs As New List(Of String)
                Dim Amounts As New List(Of Long)
                Dim IBANs As New List(Of String)
                For i As Integer = 0 To Payments.Length - 1
                    If Payments(i).PurchaseID IsNot Nothing Then
                        PurchaseIDs.Add(Payments(i).PurchaseID)
                    End If
                    If Payments(i).AccountID IsNot Nothing Then
                        AccountIDs.Add(Payments(i).AccountID)
                    End If
                    Amounts.Add(Payments(i).Amount)
                    If Payments(i).IBAN IsNot Nothing AndAlso Payments(i).IBAN.Length > 10 Then
                        IBANs.Add(Payments(i).IBAN)
                    End If
                Next
                ' IBANs are sent only when every line had a valid one: for example, three lines
                ' with two valid IBANs send an empty array.
                If Not IBANs.Count = Amounts.Count Then
                    IBANs = New List(Of String)
                End If
                If BankName = StringPool.GetString(9782) Then
                    ' Releases the earlier driver's port and waits 400 ms before a new driver
                    ' opens it again.
                    If theSamanPOS IsNot Nothing Then
                        theSamanPOS.Port_Dispose()
                        theSamanPOS.PortClose()
                        theSamanPOS.Port_Dispose()
                        Thread.Sleep(400)
                    End If
                    ' Pooled string 9929 selects the overload that takes a port name and baud
                    ' rate; otherwise the address is prefixed with pooled string 9936 and the
                    ' overload without a baud rate is used.
                    If _PortType = StringPool.GetString(9929) Then
                        theSamanPOS = New POSSaman(_IPValorCOMName, CInt(_PortValorBaudrate), _PurchaseIDHesab, _NewVerificationHesab, theSaleBarcode, _Line_QRHesab, NowDate, NowTime)
                        theSamanPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers, IBANs.ToArray(), _RegistrationIDHesab, PurchaseIDs.ToArray())
                    Else
                        theSamanPOS = New POSSaman(StringPool.GetString(9936) & _IPValorCOMName, _PurchaseIDHesab, _NewVerificationHesab, theSaleBarcode, _Line_QRHesab, NowDate, NowTime)
                        theSamanPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers, IBANs.ToArray(), _RegistrationIDHesab, PurchaseIDs.ToArray())
                    End If
                ElseIf BankName = StringPool.GetString(9793) Then
                    ' Only port type 9929 is handled here; with any other type no driver is built,
                    ' nothing is sent, and only the timeout ends the payment.
                    If _PortType = StringPool.GetString(9929) Then
                        theMellatPOS = New POSMellat(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab)
                        ' The last argument is True when _ProtocolType equals pooled string 9943.
                        theMellatPOS.PayAmount(Amounts.ToArray(), AccountIDs.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers, _ProtocolType = StringPool.GetString(9943))
                    End If
                ElseIf BankName = StringPool.GetString(9823) Then
                    If _PortType = StringPool.GetString(9929) Then
                        theParsianPOS = New POSParsian(_IPValorCOMName, CInt(_PortValorBaudrate), _PurchaseIDHesab, _NewVerificationHesab, theSaleBarcode, _Line_QRHesab)
                        theParsianPOS.PayAmount(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers, IBANs.ToArray(), _RegistrationIDHesab, PurchaseIDs.ToArray())
                    Else
                        theParsianPOS = New POSParsian(StringPool.GetString(9936) & _IPValorCOMName, _PurchaseIDHesab, _NewVerificationHesab, theSaleBarcode, _Line_QRHesab)
                        theParsianPOS.PayAmount(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers, IBANs.ToArray(), _RegistrationIDHesab, PurchaseIDs.ToArray())
                    End If
                ElseIf BankName = StringPool.GetString(9765) Then
                    If _PortType = StringPool.GetString(9929) Then
                        thePasargadPOS = New POSPasargad(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab)
                        thePasargadPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    Else
                        thePasargadPOS = New POSPasargad(StringPool.GetString(9936) & _IPValorCOMName, _NewVerificationHesab)
                        thePasargadPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    End If
                ElseIf BankName = StringPool.GetString(9806) Then
                    If _PortType = StringPool.GetString(9929) Then
                        theIranKishPOS = New POSIranKish(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab, _SerialNoHesab, _AcceptorIDHesab, _TerminalNoHesab)
                        theIranKishPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    Else
                        theIranKishPOS = New POSIranKish(StringPool.GetString(9936) & _IPValorCOMName, _NewVerificationHesab, _SerialNoHesab, _AcceptorIDHesab, _TerminalNoHesab)
                        theIranKishPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    End If
                ElseIf BankName = StringPool.GetString(9954) Then
                    If _PortType = StringPool.GetString(9929) Then
                        theOmidPay = New POSOmidPay(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab)
                        theOmidPay.PayAmount(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    End If
                ElseIf BankName = StringPool.GetString(9969) Then
                    If _PortType = StringPool.GetString(9929) Then
                        theSadad = New POSSadad(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab)
                        theSadad.PayAmount(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    End If
                ElseIf BankName = StringPool.GetString(9838) Then
                    If theNovinPOS IsNot Nothing Then
                        theNovinPOS.Port_Dispose()
                        theNovinPOS.Port_Dispose()
                        Thread.Sleep(400)
                    End If
                    If _PortType = StringPool.GetString(9929) Then
                        theNovinPOS = New POSNovin(_IPValorCOMName, CInt(_PortValorBaudrate), _NewVerificationHesab, _PurchaseIDHesab, Nothing, Nothing)
                        theNovinPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    Else
                        theNovinPOS = New POSNovin(StringPool.GetString(9936) & _IPValorCOMName, CInt(_NewVerificationHesab), CBool(_PurchaseIDHesab), Nothing, Nothing, Nothing)
                        theNovinPOS.PayAmount_SSP1126(Amounts.ToArray(), theTitleInvoiceNumbers, theInvoiceNumbers)
                    End If
                End If
            Catch ex As Exception
                ' Exceptions on the worker are only logged; the caller then hears of the payment
                ' only when the timeout closes it.
                ex.Source = StringPool.GetString(9980)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub

        ''' <summary>
        ''' Runs on each 10-second tick. On the 18th tick it writes the history with the count
        ''' appended, then calls PortClose, which raises OnDone with code 100 unless a response has
        ''' already done so.
        ''' </summary>
        Private Sub tim_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles ResponseTimer.Elapsed
            Try
                Count += 1
                If Count = 18 Then
                    Try
                        If MessagesSW IsNot Nothing Then
                            MessagesSW.Close()
                        End If
                        If MessagesFile IsNot Nothing Then
                            MessagesFile.Close()
                        End If
                        'تعريف مسير محل ذخيره كردن فايل
                        Dim sPath As String = System.AppDomain.CurrentDomain.BaseDirectory & StringPool.GetString(9688)
                        If System.IO.File.Exists(sPath) AndAlso System.IO.File.ReadAllBytes(sPath).Length > 10000000 Then
                            Rename(sPath, sPath & StringPool.GetString(126) & DateTime.Now.ToString() & StringPool.GetString(129))
                        End If
                        If Not System.IO.File.Exists(sPath) Then
                            MessagesFile = New FileStream(sPath, FileMode.Create)
                            MessagesSW = New StreamWriter(MessagesFile)
                        Else
                            MessagesFile = New FileStream(sPath, FileMode.Append)
                            MessagesSW = New StreamWriter(MessagesFile)
                        End If
                        MessagesSW.WriteLine(paymentLog & StringPool.GetString(10001) & CStr(Count))
                        MessagesSW.Flush()
                        MessagesSW.Close()
                        MessagesFile.Close()
                    Catch ex As Exception
                        ex.Source = StringPool.GetString(9740)
                        ErrorLogger.LogException(ex, False)

                    End Try
                    PortClose(StringPool.GetString(10016))
                End If
            Catch ex As Exception
                ex.Source = StringPool.GetString(10051)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub

        ''' <summary>
        ''' Stops the timer, then closes or disposes the selected driver, then raises OnDone once
        ''' with ResponseCode 100 and _message in ResponseFa. If that driver field is still Nothing,
        ''' the exception is logged and OnDone is not raised.
        ''' </summary>
        Public Sub PortClose(_message As String)
            Try
                ResponseTimer.Stop()
                ResponseTimer.Enabled = False
                If BankName = StringPool.GetString(9782) Then
                    theSamanPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9793) Then
                    theMellatPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9823) Then
                    theParsianPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9765) Then
                    thePasargadPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9806) Then
                    theIranKishPOS.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9838) Then
                    theNovinPOS.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9954) Then
                    theOmidPay.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9969) Then
                    theSadad.Port_Dispose()
                End If
                Dim resp As New POSResponseData

                resp.ResponseFa = _message
                resp.ResponseCode = 100
                If Not Raised Then
                    Raised = True
                    RaiseEvent OnDone(resp)
                End If
            Catch ex As Exception
                ex.Source = StringPool.GetString(2944)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub
        ''' <summary>
        ''' One handler for all eight drivers' POSResponse events. It stops the timer first so that
        ''' no more ticks count toward the timeout. It then clears the driver's WaitVal and closes
        ''' or disposes it, records the code and RRN, raises OnDone once, and logs the updated
        ''' history.
        ''' </summary>
        Private Sub theSamanPOS_POSResponse(POSResponse As POSResponseData) Handles theSamanPOS.POSResponse, theMellatPOS.POSResponse, theParsianPOS.POSResponse, thePasargadPOS.POSResponse, theIranKishPOS.POSResponse, theNovinPOS.POSResponse, theOmidPay.POSResponse, theSadad.POSResponse

            Try
                ResponseTimer.Stop()
                ResponseTimer.Enabled = False
                If BankName = StringPool.GetString(9782) Then
                    theSamanPOS.WaitVal = False
                    theSamanPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9793) Then
                    theMellatPOS.WaitVal = False
                    theMellatPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9823) Then
                    theParsianPOS.WaitVal = False
                    theParsianPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9765) Then
                    thePasargadPOS.WaitVal = False
                    thePasargadPOS.PortClose()
                ElseIf BankName = StringPool.GetString(9806) Then
                    theIranKishPOS.WaitVal = False
                    theIranKishPOS.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9954) Then
                    theOmidPay.WaitVal = False
                    theOmidPay.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9838) Then
                    theNovinPOS.WaitVal = False
                    theNovinPOS.Port_Dispose()
                ElseIf BankName = StringPool.GetString(9969) Then
                    theSadad.WaitVal = False
                    theSadad.Port_Dispose()
                End If
                ' A null RRN is written as an empty string, so the concatenation always completes.
                paymentLog += StringPool.GetString(10074) + CStr(POSResponse.ResponseCode) & StringPool.GetString(10111) & If(POSResponse.RRN Is Nothing, "", POSResponse.RRN)
                If Not Raised Then
                    Raised = True
                    RaiseEvent OnDone(POSResponse)
                End If
                ' OnDone has already run its handlers synchronously by this point, so the file
                ' write comes after them.
                If GetLog Then
                    Try
                        If MessagesSW IsNot Nothing Then
                            MessagesSW.Close()
                        End If
                        If MessagesFile IsNot Nothing Then
                            MessagesFile.Close()
                        End If
                        'تعريف مسير محل ذخيره كردن فايل
                        Dim sPath As String = System.AppDomain.CurrentDomain.BaseDirectory & StringPool.GetString(9688)

                        If System.IO.File.Exists(sPath) AndAlso System.IO.File.ReadAllBytes(sPath).Length > 10000000 Then
                            Rename(sPath, sPath & StringPool.GetString(126) & CStr(DateTime.Now) & StringPool.GetString(129))
                        End If
                        If Not System.IO.File.Exists(sPath) Then
                            MessagesFile = New FileStream(sPath, FileMode.Create)
                            MessagesSW = New StreamWriter(MessagesFile)
                        Else
                            MessagesFile = New FileStream(sPath, FileMode.Append)
                            MessagesSW = New StreamWriter(MessagesFile)
                        End If
                        MessagesSW.WriteLine(StringPool.GetString(9711) & paymentLog)
                        MessagesSW.Flush()
                        MessagesSW.Close()
                        MessagesFile.Close()
                    Catch ex As Exception
                        ex.Source = StringPool.GetString(9740)
                        ErrorLogger.LogException(ex, False)

                    End Try

                End If
            Catch ex As Exception
                ex.Source = StringPool.GetString(10122)
                ErrorLogger.LogException(ex, False)

            End Try
        End Sub
        ''' <summary>
        ''' The same relay serves all eight drivers, and the POSResponseData is passed on as
        ''' received.
        ''' </summary>
        Private Sub theSamanPOS_POSWaitforAck(POSResponse As POSResponseData) Handles theSamanPOS.POSWaitforAck, theParsianPOS.POSWaitforAck, theMellatPOS.POSWaitforAck, thePasargadPOS.POSWaitforAck, theIranKishPOS.POSWaitforAck, theOmidPay.POSWaitforAck, theSadad.POSWaitforAck, theNovinPOS.POSWaitforAck
            RaiseEvent WaiteforAck(POSResponse)
        End Sub

        ''' <summary>
        ''' Sets the selected driver's Ack flag and result; an empty Ack_Result, and also Nothing,
        ''' which VB compares equal to "", is stored as Nothing. The driver must already exist from
        ''' a payment, since there is no error handling here.
        ''' </summary>
        Public Sub Set_Ack_Nack(Ack As Boolean, Ack_Result As String)
            If BankName = StringPool.GetString(9782) Then
                theSamanPOS.Ack = Ack
                theSamanPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9793) Then
                theMellatPOS.Ack = Ack
                theMellatPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9823) Then
                theParsianPOS.Ack = Ack
                theParsianPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9765) Then
                thePasargadPOS.Ack = Ack
                thePasargadPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9806) Then
                theIranKishPOS.Ack = Ack
                theIranKishPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9838) Then
                theNovinPOS.Ack = Ack
                theNovinPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9954) Then
                theOmidPay.Ack = Ack
                theOmidPay.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            ElseIf BankName = StringPool.GetString(9969) Then
                theSadad.Ack = Ack
                theSadad.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
            End If
        End Sub

        ''' <summary>
        ''' Releases the selected driver's port, and for three of the names it also calls PortClose.
        ''' There is no Try block, so a driver field that is still Nothing throws to the caller.
        ''' </summary>
        Public Sub Port_Dispose()
            If BankName = StringPool.GetString(9782) Then
                theSamanPOS.Port_Dispose()
                theSamanPOS.PortClose()
            ElseIf BankName = StringPool.GetString(9793) Then
                theMellatPOS.Port_Dispose()
                theMellatPOS.PortClose()
            ElseIf BankName = StringPool.GetString(9823) Then
                theParsianPOS.Port_Dispose()
                theParsianPOS.PortClose()
            ElseIf BankName = StringPool.GetString(9765) Then
                thePasargadPOS.Port_Dispose()
            ElseIf BankName = StringPool.GetString(9806) Then
                theIranKishPOS.Port_Dispose()
            ElseIf BankName = StringPool.GetString(9838) Then
                theNovinPOS.Port_Dispose()
            ElseIf BankName = StringPool.GetString(9954) Then
                theOmidPay.Port_Dispose()
            ElseIf BankName = StringPool.GetString(9969) Then
                theSadad.Port_Dispose()
            End If
        End Sub
    End Class

End Namespace
