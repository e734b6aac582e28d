' Drives one card payment on a bank's POS terminal and reports a single outcome.
' btbDoSyncPayment_Click turns the amounts into PayStruct entries, stores the invoice data in
' shared fields and starts Thread_1, which creates the terminal object for BankName and starts the
' payment while ResponseTimer counts ten-second ticks. The terminal's POSResponse event reaches
' Returned; after 18 ticks, tim_Elapsed calls PortClose instead. Both stop the timer, release the
' port and raise OnDone, and the Raised flag lets only the first of them through. Acknowledgement
' requests go out as WaiteforAck and are answered through Set_Ack_Nack, and the accumulated
' globals.log text is written to POS_LOG.txt along the way.
Imports System.IO

Namespace LanriFen.POS
Public Class POS


    ''' <summary>
    ''' One payment share: its amount, with an optional purchase ID and IBAN taken from the same
    ''' index of the caller's arrays. Fields that are not set stay Nothing.
    ''' </summary>
    Public Structure PayStruct
        Public PurchaseID As String
        Public Amount As Long
        Public IBAN As String
    End Structure
    ''' <summary>
    ''' Connection settings from the constructor. PortType "IR" selects the terminal classes'
    ''' constructors that also take CInt(PortValorBaudrate); for any other PortType, IPValorCOMName
    ''' is passed alone, except for Mellat.
    ''' </summary>
    Private PortType As String
    Private IPValorCOMName As String
    Private PortValorBaudrate As String
    Private ProtocolType As String
    ''' <summary>
    ''' Raised at most once per payment, guarded by Raised. It carries either the terminal's own
    ''' response or a code-100 result holding PortClose's message.
    ''' </summary>
    Event OnDone(ByVal SamanData As POSResponseData)

    Public BankName As String
    ''' <summary>
    ''' Worker that runs Thread_1; the next payment aborts it if it is still alive.
    ''' </summary>
    Private Thread As Threading.Thread
    ''' <summary>
    ''' Only the field that matches BankName is assigned by Thread_1 and used by the dispatch
    ''' methods below; the others stay Nothing unless an earlier payment on this instance set them.
    ''' </summary>
    Public WithEvents theSamanPOS As POSSaman
    Public WithEvents theMellatPOS As POSMellat
    Public WithEvents theParsianPOS As POSParsian
    Public WithEvents thePasargadPOS As POSPasargad
    Public WithEvents theIranKishPOS As POSIranKish
    Public WithEvents theNovinPOS As POSNovin
    Public WithEvents theOmidPay As POSOmidPay
    Public WithEvents theSadad As POSSadad

    Dim NewVerification As Boolean
    ''' <summary>
    ''' Fires every 10,000 ms and keeps firing until it is stopped; tim_Elapsed counts the ticks in
    ''' Count.
    ''' </summary>
    Dim WithEvents ResponseTimer As New Timers.Timer(10000)
    ''' <summary>
    ''' Timeout tick count. It is set to 0 only in the constructor, so ticks are counted across
    ''' every payment made on the same instance.
    ''' </summary>
    Public Count As Integer
    ''' <summary>
    ''' True once OnDone has been raised for the current payment; cleared at the start of each
    ''' payment.
    ''' </summary>
    Public Raised As Boolean
    Public ExitPayBill As Boolean
    Dim Line_QR As Boolean
    Private PurchaseID As String
    Private RegistrationID As String
    Private TerminalNo As String
    Private AcceptorID As String
    Private SerialNo As String
    ''' <summary>
    ''' Passes on a terminal's request for acknowledgement; the answer is given back through
    ''' Set_Ack_Nack.
    ''' </summary>
    Event WaiteforAck(ByVal POSResponse As POSResponseData)
    ''' <summary>
    ''' Kept in fields so that each log write can first close a writer or stream left open by an
    ''' earlier write, then reopen POS_LOG.txt.
    ''' </summary>
    Dim writer As StreamWriter
    Dim oFileStream As FileStream

    ''' <summary>
    ''' Only stores the settings; no terminal is contacted until a payment starts. The Integer baud
    ''' rate or port is kept as a String and converted back with CInt in Thread_1.
    ''' </summary>
    Public Sub New(ByVal _PortType As String, ByVal _IPValorCOMName As String, ByVal _PortValorBaudrate As Integer, ByVal _BankName As String, ByVal _ProtocolType As String, ByVal _NewVerification As Boolean, ByVal _Line_QR As Boolean, ByVal _PurchaseID As String, ByVal _RegistrationID As String, ByVal _TerminalNo As String, ByVal _AcceptorID As String, ByVal _SerialNo As String)
        Try
            Raised = False : Count = 0 : ExitPayBill = False
            PortType = _PortType : IPValorCOMName = _IPValorCOMName : PortValorBaudrate = _PortValorBaudrate : BankName = _BankName : ProtocolType = _ProtocolType : NewVerification = _NewVerification : Line_QR = _Line_QR : PurchaseID = _PurchaseID : RegistrationID = _RegistrationID : SerialNo = _SerialNo : TerminalNo = _TerminalNo : AcceptorID = _AcceptorID
        Catch ex As Exception
            ex.Source = "نمایه 6" : KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by every POS instance. btbDoSyncPayment_Click writes them just before the worker
    ''' starts, and Thread_1 reads them.
    ''' </summary>
    Private Shared Amount1 As ULong
    Private Shared InvoiceNumberArray_1 As String()
    Private Shared TitleInvoiceNumberArray_1 As String()
    Private Shared BarcodeAmount_1 As String
    ''' <summary>
    ''' Starts a payment without waiting for it; the result arrives later through OnDone. Amount,
    ''' IBANS and PurchaseIDs are matched by index, IBANS and PurchaseIDs may be Nothing or shorter
    ''' than Amount, and entries they lack stay Nothing.
    ''' </summary>
    Public Sub btbDoSyncPayment_Click(ByVal Amount() As Long, ByVal InvoiceNumber() As String, ByVal TitleInvoiceNumber() As String, ByVal Barcode As String, ByVal IBANS() As String, ByVal PurchaseIDs As String())

        ' Stage counter appended to the error source so a logged failure shows how far the method
        ' got. Each stage adds 1 and each amount adds 100; for example, a failure while starting
        ' the worker with two amounts gives 1+1+1+200+1 = 204.
        Dim Show As Integer = 0
        Try
            If SettingItems.IsLogEnabled Then
                Try
                    ' start
                    If writer IsNot Nothing Then
                        ' Closing a StreamWriter that is already closed does nothing, so this is
                        ' harmless after a completed write.
                        writer.Close()
                    End If

                    If oFileStream IsNot Nothing Then
                        oFileStream.Close()
                    End If

                    Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory & "POS_LOG.txt"

                    ' A log larger than 10,000,000 bytes is renamed with the current date and time
                    ' appended, so the check below finds no file and starts a new one. The size is
                    ' measured by reading the whole file into memory.
                    If File.Exists(filePath) AndAlso File.ReadAllBytes(filePath).Length > 10000000 Then
                        Rename(filePath, filePath & "_" & globals.DateFa & "_" & globals.HouerAndMinuteAndSecond)
                    End If

                    If Not File.Exists(filePath) Then
                        oFileStream = New FileStream(filePath, FileMode.Create)
                        writer = New StreamWriter(oFileStream)
                    Else
                        oFileStream = New FileStream(filePath, FileMode.Append)
                        writer = New StreamWriter(oFileStream)
                    End If

                    ' Writes the whole accumulated globals.log text, not just the lines for this
                    ' payment.
                    writer.WriteLine("POS Braridor | " & globals.log)

                    writer.Flush()
                    writer.Close()
                    oFileStream.Close()
                    ' end
                Catch ex As Exception
                    ex.Source = "نمایه 7" : KioskModule.LogError(ex, False)
                End Try
            End If


            Show = Show + 1

            Dim PayList As New List(Of PayStruct)
            ' Cleared so this payment's OnDone can be raised even though an earlier payment
            ' already raised it.
            Raised = False
            ' Stops a worker left running by an earlier call before a new one is started.
            If Thread IsNot Nothing AndAlso Thread.IsAlive = True Then Thread.Abort()

            Show = Show + 1

            ' Test mode overwrites the caller's array in place: the first amount becomes 10000 for
            ' Bank5 and 2000 for the others, the second becomes 500, and any further amounts are
            ' kept.
            If SettingItems.IsTestModePcPos Then
                If BankName = "Bank5" Then
                    Amount(0) = 10000
                Else
                    Amount(0) = 2000
                End If

                If Amount.Length > 1 Then
                    Amount(1) = 500
                End If
            End If
            Show = Show + 1
            ' Total used only for the log line; for example, amounts 12000 and 3000 give Amount1 =
            ' 15000 and two PayStruct entries.
            Amount1 = 0
            For I = 0 To Amount.Length - 1
                Amount1 = Amount1 + Amount(I)
                Dim PayStruct As New PayStruct
                If PurchaseIDs IsNot Nothing AndAlso PurchaseIDs.Length > I Then
                    PayStruct.PurchaseID = PurchaseIDs(I)
                End If
                PayStruct.Amount = Amount(I)
                If IBANS IsNot Nothing AndAlso IBANS.Length > I Then
                    PayStruct.IBAN = IBANS(I)
                End If
                PayList.Add(PayStruct)
                Show = Show + 100
            Next

            InvoiceNumberArray_1 = InvoiceNumber
            TitleInvoiceNumberArray_1 = TitleInvoiceNumber
            BarcodeAmount_1 = Barcode


            Show = Show + 1
            ' Lists all eight bank names that Thread_1 handles; any other name starts neither a
            ' worker nor the timeout.
            If BankName = "Bank2" Or BankName = "Bank3" Or BankName = "Bank5" Or BankName = "Bank6" Or BankName = "Bank1" Or BankName = "Bank7" Or BankName = "Bank8" Or BankName = "Bank9" Then
                Thread = New Threading.Thread(AddressOf Thread_1)
                ' The worker receives the list's contents as an array, so later changes to PayList
                ' do not reach it.
                Thread.Start(PayList.ToArray)
                ' The timer is started right after the worker, so the 180-second limit covers the
                ' whole exchange with the terminal.
                ResponseTimer.Enabled = True : ResponseTimer.Start()

                globals.log = globals.log & vbNewLine & "مبلغ نهایی خرید ارسال به پوز : " & Amount1
            End If
            Show = Show + 1

        Catch ex As Exception
            ex.Source = "نمایه 8" & Show : KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It splits the PayStruct entries into parallel lists and starts
    ''' the payment on a new terminal object for BankName; the terminal's reply comes back as an
    ''' event that Returned handles.
    ''' </summary>
    Private Sub Thread_1(ByVal PayStruct As PayStruct())
        Try


            Dim PurchaseIDList As New List(Of String)
            Dim AmountsList As New List(Of Long)
            Dim IBANSList As New List(Of String)


            For I = 0 To PayStruct.Length - 1
                ' Entries without a purchase ID are skipped, so this list can be shorter than the
                ' amounts list.
                If PayStruct(I).PurchaseID IsNot Nothing Then
                    PurchaseIDList.Add(PayStruct(I).PurchaseID)
                End If
                AmountsList.Add(PayStruct(I).Amount)

                ' Only IBANs longer than 10 characters are collected.
                If PayStruct(I).IBAN IsNot Nothing AndAlso PayStruct(I).IBAN.Length > 10 Then
                    IBANSList.Add(PayStruct(I).IBAN)
                End If
            Next

            ' IBANs are sent only if every amount has a usable one; for example, three amounts
            ' with two usable IBANs send an empty IBAN array.
            If IBANSList.Count <> AmountsList.Count Then IBANSList = New List(Of String)

            If BankName = "Bank2" Then
                If theSamanPOS IsNot Nothing Then
                    ' An earlier Saman terminal's port is disposed, closed and disposed again,
                    ' then the thread waits 400 ms before a new object is created with the same
                    ' connection settings.
                    Dim ms = theSamanPOS.Port_Dispose : theSamanPOS.PortClose() : ms = theSamanPOS.Port_Dispose : Threading.Thread.Sleep(400)
                End If
                If PortType <> "IR" Then
                    ' This Saman constructor also receives globals.DateFa converted with CInt and
                    ' the current hour.
                    theSamanPOS = New POSSaman(IPValorCOMName, PurchaseID, NewVerification, BarcodeAmount_1, Line_QR, CInt(globals.DateFa), Now.Hour)
                    Call theSamanPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1, IBANSList.ToArray, RegistrationID, PurchaseIDList.ToArray)
                Else
                    ' "IR" is a terminal on the network: IPValorCOMName is its address and
                    ' PortValorBaudrate its TCP port.
                    theSamanPOS = New POSSaman(IPValorCOMName, CInt(PortValorBaudrate), PurchaseID, NewVerification, BarcodeAmount_1, Line_QR, CInt(globals.DateFa), Now.Hour)
                    Call theSamanPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1, IBANSList.ToArray, RegistrationID, PurchaseIDList.ToArray)
                End If
            ElseIf BankName = "Bank3" Then
                ' Mellat always uses the address-and-port constructor, whatever PortType is, and
                ' gets an empty string array as its second payment argument.
                theMellatPOS = New POSMellat(IPValorCOMName, CInt(PortValorBaudrate), NewVerification)
                Call theMellatPOS.PayAmount(AmountsList.ToArray, New String() {}, TitleInvoiceNumberArray_1, InvoiceNumberArray_1, False)
            ElseIf BankName = "Bank1" Then
                If PortType <> "IR" Then
                    theParsianPOS = New POSParsian(IPValorCOMName, PurchaseID, NewVerification, BarcodeAmount_1, Line_QR)
                    Call theParsianPOS.PayAmount(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1, IBANSList.ToArray, RegistrationID, PurchaseIDList.ToArray)
                Else
                    theParsianPOS = New POSParsian(IPValorCOMName, CInt(PortValorBaudrate), PurchaseID, NewVerification, BarcodeAmount_1, Line_QR)
                    Call theParsianPOS.PayAmount(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1, IBANSList.ToArray, RegistrationID, PurchaseIDList.ToArray)
                End If

            ElseIf BankName = "Bank5" Then
                If PortType <> "IR" Then
                    thePasargadPOS = New POSPasargad(IPValorCOMName, NewVerification)
                    thePasargadPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                Else
                    thePasargadPOS = New POSPasargad(IPValorCOMName, CInt(PortValorBaudrate), NewVerification)
                    thePasargadPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                End If

            ElseIf BankName = "Bank6" Then
                If PortType <> "IR" Then
                    theIranKishPOS = New POSIranKish(IPValorCOMName, NewVerification, SerialNo, AcceptorID, TerminalNo)
                    Call theIranKishPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                Else
                    theIranKishPOS = New POSIranKish(IPValorCOMName, CInt(PortValorBaudrate), NewVerification, SerialNo, AcceptorID, TerminalNo)
                    Call theIranKishPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                End If

            ElseIf BankName = "Bank8" Then
                If PortType <> "IR" Then
                    theOmidPay = New POSOmidPay(IPValorCOMName, NewVerification, SerialNo, AcceptorID, TerminalNo)
                    theOmidPay.PayAmount(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                Else
                    ' The network OmidPay constructor receives no serial, acceptor or terminal
                    ' numbers.
                    theOmidPay = New POSOmidPay(IPValorCOMName, CInt(PortValorBaudrate), NewVerification)
                    theOmidPay.PayAmount(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                End If
            ElseIf BankName = "Bank9" Then
                ' Bank9 is handled only on the network. With any other PortType, no terminal
                ' object is created for it.
                If PortType = "IR" Then
                    theSadad = New POSSadad(IPValorCOMName, CInt(PortValorBaudrate), NewVerification)
                    theSadad.PayAmount(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                End If
            ElseIf BankName = "Bank7" Then
                If theNovinPOS IsNot Nothing Then
                    ' The earlier Novin port is disposed twice, then the thread waits 400 ms
                    ' before a new object is created.
                    theNovinPOS.Port_Dispose() : theNovinPOS.Port_Dispose() : Threading.Thread.Sleep(400)
                End If
                If PortType <> "IR" Then
                    theNovinPOS = New POSNovin(IPValorCOMName, NewVerification, SerialNo, AcceptorID, TerminalNo)
                    theNovinPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                Else
                    theNovinPOS = New POSNovin(IPValorCOMName, CInt(PortValorBaudrate), NewVerification, SerialNo, AcceptorID, TerminalNo)
                    theNovinPOS.PayAmount_SSP1126(AmountsList.ToArray, TitleInvoiceNumberArray_1, InvoiceNumberArray_1)
                End If
            End If
        Catch ex As Exception
            ex.Source = "نمایه 9" : KioskModule.LogError(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Runs on each 10-second tick. On the 18th tick counted on this instance (180 seconds when
    ''' Count started at 0), it writes the log with a timeout note and calls PortClose, which
    ''' reports result code 100 with the message "ExitPOS".
    ''' </summary>
    Private Sub tim_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles ResponseTimer.Elapsed
        Try
            Count = Count + 1
            ' Checked for equality only; PortClose stops the timer at once, so the timeout path
            ' runs a single time.
            If Count = 18 Then
                Try
                    ' start
                    If writer IsNot Nothing Then
                        writer.Close()
                    End If

                    If oFileStream IsNot Nothing Then
                        oFileStream.Close()
                    End If

                    Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory & "POS_LOG.txt"

                    If File.Exists(filePath) AndAlso File.ReadAllBytes(filePath).Length > 10000000 Then
                        Rename(filePath, filePath & "_" & globals.DateFa & "_" & globals.HouerAndMinuteAndSecond)
                    End If


                    If Not File.Exists(filePath) Then
                        oFileStream = New FileStream(filePath, FileMode.Create)
                        writer = New StreamWriter(oFileStream)
                    Else

                        oFileStream = New FileStream(filePath, FileMode.Append)
                        writer = New StreamWriter(oFileStream)

                    End If

                    ' Unlike the other log writes, this one happens even when
                    ' SettingItems.IsLogEnabled is false.
                    writer.WriteLine(globals.log & vbNewLine & "تایمر پکس به مدت 180 ثانیه اجرا شد و فیش پرینت نشده بود و متوقف شد." & " یشمار : " & Count)

                    writer.Flush()
                    writer.Close()
                    oFileStream.Close()
                    ' end
                Catch ex As Exception
                    ex.Source = "نمایه 7" : KioskModule.LogError(ex, False)
                End Try
                PortClose("ExitPOS")


            End If
        Catch ex As Exception
            ex.Source = "نمایه 11" : KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Ends the payment from outside the terminal: stops the timeout, closes or disposes the port
    ''' of the terminal for BankName, and raises OnDone with code 100 and _message as ResponseFa
    ''' unless OnDone was already raised. If Thread_1 has not set the terminal field for BankName,
    ''' the call fails and the error is logged, and OnDone is not raised.
    ''' </summary>
    Public Sub PortClose(ByVal _message As String)
        Try
            ResponseTimer.Stop() : ResponseTimer.Enabled = False
            ' Banks 2, 3, 1 and 5 are closed with PortClose; banks 6, 8, 9 and 7 are disposed with
            ' Port_Dispose.
            If BankName = "Bank2" Then
                theSamanPOS.PortClose()
            ElseIf BankName = "Bank3" Then
                theMellatPOS.PortClose()
            ElseIf BankName = "Bank1" Then
                theParsianPOS.PortClose()
            ElseIf BankName = "Bank5" Then
                thePasargadPOS.PortClose()
            ElseIf BankName = "Bank6" Then
                theIranKishPOS.Port_Dispose()
            ElseIf BankName = "Bank8" Then
                theOmidPay.Port_Dispose()
            ElseIf BankName = "Bank9" Then
                theSadad.Port_Dispose()
            ElseIf BankName = "Bank7" Then
                theNovinPOS.Port_Dispose()
            End If
            Dim SamanData As POSResponseData = Nothing
            SamanData.ResponseFa = _message
            SamanData.ResponseCode = 100
            ' If the terminal already answered through Returned, this code-100 result is dropped.
            If Raised = False Then
                Raised = True
                RaiseEvent OnDone(SamanData)
            End If
        Catch ex As Exception
            ex.Source = "نمایه 12" : KioskModule.LogError(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Common handler for every terminal's POSResponse. It stops the timeout, clears the terminal's
    ''' WaitVal, releases its port, logs the response code and RRN, and passes the terminal's data
    ''' on through OnDone if nothing has been raised yet.
    ''' </summary>
    Private Sub Returned(ByVal SamanData As POSResponseData) Handles theSadad.POSResponse, theSamanPOS.POSResponse, theMellatPOS.POSResponse, theParsianPOS.POSResponse, thePasargadPOS.POSResponse, theIranKishPOS.POSResponse, theNovinPOS.POSResponse, theOmidPay.POSResponse
        Try
            ResponseTimer.Stop() : ResponseTimer.Enabled = False

            If BankName = "Bank2" Then
                theSamanPOS.WaitVal = False
                theSamanPOS.PortClose()
            ElseIf BankName = "Bank3" Then
                theMellatPOS.WaitVal = False
                theMellatPOS.PortClose()
            ElseIf BankName = "Bank1" Then
                theParsianPOS.WaitVal = False
                theParsianPOS.PortClose()
            ElseIf BankName = "Bank5" Then
                thePasargadPOS.WaitVal = False
                thePasargadPOS.PortClose()
            ElseIf BankName = "Bank6" Then
                theIranKishPOS.WaitVal = False
                theIranKishPOS.Port_Dispose()
            ElseIf BankName = "Bank7" Then
                theNovinPOS.WaitVal = False
            ElseIf BankName = "Bank8" Then
                theOmidPay.WaitVal = False
                theOmidPay.Port_Dispose()
            ElseIf BankName = "Bank9" Then
                theSadad.WaitVal = False
                theSadad.Port_Dispose()
            End If

            ' A missing RRN is logged as an empty string.
            globals.log = globals.log & vbNewLine & "نتیجه بازگشتی کد پاسخ پرداخت : " & SamanData.ResponseCode & " شماره پیگیری : " & If(SamanData.RRN Is Nothing, "", SamanData.RRN)

            ' OnDone is raised before the log file is written, so the log write's file work and
            ' any failure in it come after the result has been delivered.
            If Raised = False Then
                Raised = True
                RaiseEvent OnDone(SamanData)
            End If

            If SettingItems.IsLogEnabled Then
                Try
                    ' start
                    If writer IsNot Nothing Then
                        writer.Close()
                    End If

                    If oFileStream IsNot Nothing Then
                        oFileStream.Close()
                    End If

                    Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory & "POS_LOG.txt"

                    If File.Exists(filePath) AndAlso File.ReadAllBytes(filePath).Length > 10000000 Then
                        Rename(filePath, filePath & "_" & globals.DateFa & "_" & globals.HouerAndMinuteAndSecond)
                    End If

                    If Not File.Exists(filePath) Then
                        oFileStream = New FileStream(filePath, FileMode.Create)
                        writer = New StreamWriter(oFileStream)
                    Else
                        oFileStream = New FileStream(filePath, FileMode.Append)
                        writer = New StreamWriter(oFileStream)
                    End If

                    writer.WriteLine("POS Braridor | " & globals.log)

                    writer.Flush()
                    writer.Close()
                    oFileStream.Close()
                    ' end
                Catch ex As Exception
                    ex.Source = "نمایه 7" : KioskModule.LogError(ex, False)
                End Try
            End If
        Catch ex As Exception
            ex.Source = "نمایه 14" : KioskModule.LogError(ex, False)
        End Try
    End Sub

    ''' <summary>
    ''' Passes every terminal's POSWaitforAck on unchanged as this class's WaiteforAck.
    ''' </summary>
    Private Sub WaiteforAck11(ByVal POSResponse As POSResponseData) Handles theSamanPOS.POSWaitforAck, theMellatPOS.POSWaitforAck, theParsianPOS.POSWaitforAck, thePasargadPOS.POSWaitforAck, theIranKishPOS.POSWaitforAck, theSadad.POSWaitforAck, theOmidPay.POSWaitforAck, theNovinPOS.POSWaitforAck
        RaiseEvent WaiteforAck(POSResponse)
    End Sub

    ''' <summary>
    ''' Answers a pending acknowledgement request on the terminal for BankName, passing an empty
    ''' Ack_Result as Nothing. There is no error handling, so calling it before Thread_1 has created
    ''' that terminal throws NullReferenceException to the caller.
    ''' </summary>
    Public Sub Set_Ack_Nack(ByVal Ack As Boolean, ByVal Ack_Result As String)
        If BankName = "Bank2" Then
            theSamanPOS.Ack = Ack
            theSamanPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank3" Then
            theMellatPOS.Ack = Ack
            theMellatPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank1" Then
            theParsianPOS.Ack = Ack
            theParsianPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank5" Then
            thePasargadPOS.Ack = Ack
            thePasargadPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank6" Then
            theIranKishPOS.Ack = Ack
            theIranKishPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank8" Then
            theOmidPay.Ack = Ack
            theOmidPay.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank9" Then
            theSadad.Ack = Ack
            theSadad.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        ElseIf BankName = "Bank7" Then
            theNovinPOS.Ack = Ack
            theNovinPOS.Ack_Result = If(Ack_Result = "", Nothing, Ack_Result)
        End If
    End Sub

    ''' <summary>
    ''' Releases the active terminal's port without raising OnDone or stopping the timer, so the
    ''' timeout can still reach PortClose later. Saman, Mellat and Parsian are disposed and then
    ''' closed; the others are only disposed. Like Set_Ack_Nack, it throws if the terminal for
    ''' BankName was never created.
    ''' </summary>
    Public Sub Port_Dispose()
        If BankName = "Bank2" Then
            theSamanPOS.Port_Dispose() : theSamanPOS.PortClose()
        ElseIf BankName = "Bank3" Then
            ' Mellat's Port_Dispose returns a value, which is discarded here.
            Dim msg = theMellatPOS.Port_Dispose : theMellatPOS.PortClose()
        ElseIf BankName = "Bank1" Then
            theParsianPOS.Port_Dispose() : theParsianPOS.PortClose()
        ElseIf BankName = "Bank5" Then
            thePasargadPOS.Port_Dispose()
        ElseIf BankName = "Bank6" Then
            theIranKishPOS.Port_Dispose()
        ElseIf BankName = "Bank8" Then
            theOmidPay.Port_Dispose()
        ElseIf BankName = "Bank9" Then
            theSadad.Port_Dispose()
        ElseIf BankName = "Bank7" Then
            theNovinPOS.Port_Dispose()
        End If
    End Sub
End Class
End Namespace
