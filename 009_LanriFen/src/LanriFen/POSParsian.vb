' Drives a card-payment terminal over a serial port or a TCP socket, from building the request
' frame to reporting the outcome. The chosen constructor fixes the transport. PayAmount maps its
' arrays onto the public properties, turns them into the tag/value map Rsps, and frames that into
' CodePay. It then sends the frame and polls for replies until one POSResponse event can be
' raised. A zero response code triggers an optional confirmation wait through POSWaitforAck and
' Ack/Ack_Result, then an acknowledge or reject frame. Finally a cancel frame is sent and the link
' is closed. The Get* functions pull single tagged fields out of a raw reply string.
Namespace LanriFen
Public Class POSParsian
    ''' <summary>
    ''' Serial link used only when the serial constructor was called; in LAN mode it stays Nothing
    ''' and every serial branch is skipped by the _PortTypeUsed checks.
    ''' </summary>
    Private WithEvents ParsianPort As IO.Ports.SerialPort
    ''' <summary>
    ''' Becomes True once an acknowledge or reject frame for an approved transaction has been fully
    ''' sent. From then on a timeout is retried up to twice and is finally reported as code 108
    ''' instead of 100.
    ''' </summary>
    Public WaitVal As Boolean = False
    ''' <summary>
    ''' Confirmation flag for an approved transaction, read by the polling loop in PayAmount. Once
    ''' True, the next frame from the terminal ends the payment with a success event.
    ''' </summary>
    Public Ack As Boolean
    ''' <summary>
    ''' Outcome of the outside confirmation: Nothing counts as approval. Any other value, even an
    ''' empty string, makes PayAmount send a reject frame and report code 107. A non-empty value
    ''' becomes that report's message.
    ''' </summary>
    Public Ack_Result As String

    Private _PortTypeUsed As _PortType
    ''' <summary>
    ''' Initialised by both constructors; the polling loop in PayAmount works on its own local
    ''' variable of the same name.
    ''' </summary>
    Private ResponseData As POS.POS.POSResponseData
    Private PurchaseID As String
    Private Rsp As String = ""
    Private SignatureObj As New List(Of POSInfo)

    ''' <summary>
    ''' Lookup table from a numeric response code to its Persian and English titles, filled by the
    ''' constructors and searched by GetParsedResp.
    ''' </summary>
    Private RequestData As New List(Of POSRequestDataCode)
    Dim parsianObj As Response
    ''' <summary>
    ''' Selects which transport every send, receive and close call uses.
    ''' </summary>
    Public Enum _PortType
        Serial
        LAN
    End Enum
    ''' <summary>
    ''' One row of RequestData: a response code paired with its two display titles.
    ''' </summary>
    Private Structure POSRequestDataCode
        Dim Code As Integer
        Dim FaTitle As String
        Dim EnTitle As String
    End Structure
    Private Structure POSRequestData
        Dim PrCode As String
        Dim Amount As String
    End Structure
    Private Structure POSInfo
        Dim Title As String
        Dim Text As String
    End Structure
    ''' <summary>
    ''' Parallel to FaTitle and EnTitle by index, so position 1 pairs code 12 with the second title
    ''' of each array. The constructors loop over Codes only, so the twelfth title in each title
    ''' array never enters RequestData.
    ''' </summary>
    Public Codes() As Integer = {0, 12, 50, 51, 54, 55, 56, 58, 61, 65, 99}
    Public FaTitle() As String = {"پاک کردن بافر", "مبلغ کل",
                                  "پی نوشت", "بازاریاب", "کد خدمت",
                                  "گروه خدمت", "شناسه قبض", "شناسه پرداخت",
                                  "ترمینال", "شیفت باز", "شیفت بسته", "نامشخص"}
    Public EnTitle() As String = {"PrCode", "Amount", "R1Holder", "R3Holder", "Service",
                                  "ServiceGroup", "BillID", "PaymentID",
                                  "TerminalID", "ShiftOpen", "ShiftClose", "Undefined Operation"}
    ''' <summary>
    ''' Tag-to-value map for the next outgoing frame; one of the ClearRequest* methods refills it
    ''' before each NewRequestData* call. Entries with an empty or Nothing value are left out of the
    ''' frame.
    ''' </summary>
    Dim Rsps As New Dictionary(Of String, String)
    Dim _lock As New Object
    ''' <summary>
    ''' Every POSResponse raise in PayAmount is guarded by this flag. It is reset before connecting,
    ''' so from that point a single payment raises the event at most once.
    ''' </summary>
    Dim ResponseGiven As Boolean = False
    ''' <summary>
    ''' Target address built by the LAN constructor; PayAmount opens a new socket to it on every
    ''' call.
    ''' </summary>
    Dim EndPointTCP As System.Net.EndPoint
    Dim sockTCP As System.Net.Sockets.Socket
    ''' <summary>
    ''' When True, an approved response is held until outside code sets Ack; when False, PayAmount
    ''' sets Ack itself and acknowledges at once.
    ''' </summary>
    Public NewVerification As Boolean
    Public Barcode As String
    Public Line_QR As Boolean



    ''' <summary>
    ''' Serial-mode setup. Only configures the port: it is opened in PayAmount and closed again by
    ''' PortClose at the end of every payment.
    ''' </summary>
    Public Sub New(_COMName As String, _PurchaseID As String, _NewVerification As Boolean, _Barcode As String, _Line_QR As Boolean)
        ' Builds one RequestData row per entry in Codes, taking the titles with the same index;
        ' the EnTitle length check avoids an index error if that array were shorter.
        For i As Integer = 0 To Codes.Length - 1
            Dim rd As New POSRequestDataCode
            rd.Code = Codes(i)
            rd.FaTitle = FaTitle(i)
            If EnTitle.Length > i Then
                rd.EnTitle = EnTitle(i)
            End If
            RequestData.Add(rd)
        Next
        If ParsianPort IsNot Nothing AndAlso ParsianPort.IsOpen Then
            ParsianPort.Close()
        End If
        ' Fixed line settings of 19200 baud, no parity, 8 data bits and one stop bit, with RTS,
        ' DTR and handshaking off. The 2-second read timeout only matters for blocking reads, and
        ' the loop uses ReadExisting.
        ParsianPort = New IO.Ports.SerialPort(_COMName, 19200, System.IO.Ports.Parity.None, 8, System.IO.Ports.StopBits.One)
        ParsianPort.WriteTimeout = 1000
        ParsianPort.ReadTimeout = 2000
        ParsianPort.ReadBufferSize = 1000

        ParsianPort.RtsEnable = False
        ParsianPort.DtrEnable = False
        ParsianPort.Handshake = System.IO.Ports.Handshake.None

        _PortTypeUsed = _PortType.Serial
        PurchaseID = _PurchaseID
        NewVerification = _NewVerification
        Barcode = _Barcode
        Line_QR = _Line_QR
        ResponseData = New POS.POS.POSResponseData

    End Sub

    ''' <summary>
    ''' LAN-mode setup: turns a dotted IPv4 string and a port into EndPointTCP; no socket is created
    ''' until PayAmount runs.
    ''' </summary>
    Public Sub New(_IP As String, _Port As Integer, _PurchaseID As String, _NewVerification As Boolean, _Barcode As String, _Line_QR As Boolean)
        For i As Integer = 0 To Codes.Length - 1
            Dim rd As New POSRequestDataCode
            rd.Code = Codes(i)
            rd.FaTitle = FaTitle(i)
            If EnTitle.Length > i Then
                rd.EnTitle = EnTitle(i)
            End If
            RequestData.Add(rd)
        Next
        ResponseData = New POS.POS.POSResponseData
        Dim b As Byte() = New Byte(3) {}
        b(0) = _IP.Split(".")(0)
        b(1) = _IP.Split(".")(1)
        b(2) = _IP.Split(".")(2)
        b(3) = _IP.Split(".")(3)
        _PortTypeUsed = _PortType.LAN

        Barcode = _Barcode
        Line_QR = _Line_QR
        PurchaseID = _PurchaseID
        NewVerification = _NewVerification
        EndPointTCP = New System.Net.IPEndPoint(New System.Net.IPAddress(b), _Port)
    End Sub



    ''' <summary>
    ''' Final outcome of a payment, raised at most once per PayAmount call. Codes set in this class
    ''' are 100 for a link or device failure, 107 for a refused confirmation, 108 for a timeout
    ''' after confirming and 109 for an incomplete send; any other code comes from the terminal.
    ''' </summary>
    Public Event POSResponse(ByVal theSamanData As POS.POS.POSResponseData)
    ''' <summary>
    ''' Raised synchronously with an approved response when NewVerification is on. The handler, or
    ''' another thread, must set Ack (and Ack_Result for a refusal) within about 40 seconds.
    ''' </summary>
    Public Event POSWaitforAck(ByVal theSamanData As POS.POS.POSResponseData)
    Public Delegate Sub SetTextCallbackRaw(ByVal [text] As String)
    Public Delegate Sub SetTextCallbackRespParsed(ByVal [text] As String)


    ''' <summary>
    ''' Text of the last frame built by any NewRequestData* method, without the 4-digit length
    ''' prefix.
    ''' </summary>
    Public Property Request As String
    Public Property Amount As String
    Public Property PrCode As String
    ''' <summary>
    ''' Settlement split as lines of "index=amount" separated by LF. NewRequestData turns each line
    ''' into a nested tag-19 field.
    ''' </summary>
    Public Property Settel As String
    Public Property Currency As String
    ''' <summary>
    ''' Lines of "key=value"; NewRequestData encodes each one as nested tags 26 and 25.
    ''' </summary>
    Public Property KeyValue As String
    Public Property R1Holder As String
    Public Property R3Holder As String
    Public Property R5Holder As String
    Public Property R7Holder As String
    Public Property R9Holder As String
    Public Property R2Merchant As String
    Public Property R4Merchant As String
    Public Property R6Merchant As String
    Public Property R8Merchant As String
    Public Property R0Merchant As String
    Public Property T1Holder As String
    Public Property T2Merchant As String
    Public Property Service As String
    Public Property ServiceGroup As String
    Public Property BIllID As String
    Public Property PaymentID As String
    Public Property TerminalID As String
    Public Property foodSafety As String
    Public Property ShiftOpen As String
    Public Property ShiftClose As String
    Public Property SignCode As String
    Public Property ComPort As String
    Public Property Ip As String
    Public Property Port As Integer

    ''' <summary>
    ''' Individual split amounts for tags 65, 68, 71 and on to 92; PayAmount fills at most ten of
    ''' them.
    ''' </summary>
    Public Property Amount1 As String
    Public Property Amount2 As String
    Public Property Amount3 As String
    Public Property Amount4 As String
    Public Property Amount5 As String
    Public Property Amount6 As String
    Public Property Amount7 As String
    Public Property Amount8 As String
    Public Property Amount9 As String
    Public Property Amount10 As String

    ''' <summary>
    ''' Account identifiers paired with Amount1 to Amount10 under tags 66, 69 and on to 93.
    ''' </summary>
    Public Property ID1 As String
    Public Property ID2 As String
    Public Property ID3 As String
    Public Property ID4 As String
    Public Property ID5 As String
    Public Property ID6 As String
    Public Property ID7 As String
    Public Property ID8 As String
    Public Property ID9 As String
    Public Property ID10 As String

    ''' <summary>
    ''' Purchase identifiers paired with the amounts under tags 67, 70 and on to 94; supplying any
    ''' switches PrCode to "54".
    ''' </summary>
    Public Property D1 As String
    Public Property D2 As String
    Public Property D3 As String
    Public Property D4 As String
    Public Property D5 As String
    Public Property D6 As String
    Public Property D7 As String
    Public Property D8 As String
    Public Property D9 As String
    Public Property D10 As String
    Public Property Y1 As String
    Public Property Y2 As String
    Public Property Y3 As String
    Public Property Y4 As String
    Public Property Y5 As String
    Public Property Y6 As String
    Public Property Y7 As String
    Public Property Y8 As String
    Public Property Y9 As String
    Public Property Y10 As String
    Public Property CH As String

    ''' <summary>
    ''' Runs one payment synchronously on the calling thread, blocking for up to a few minutes.
    ''' Properties set by an earlier call are not cleared here. Only the first ten amounts, IBANs
    ''' and purchase IDs reach tagged fields, and only the first five print lines. The result
    ''' arrives only through POSResponse; PayAmount always ends by sending a cancel frame and
    ''' closing the link.
    ''' </summary>
    Public Sub PayAmount(__Amount() As Long, _PrintTitle() As String, _PrintText() As String, _IBans() As String, _RegistrationID As String, _PurchaseIDs() As String)
        Dim ErrCount As Integer = 0
        Try
            Currency = "تومان"
            PrCode = "00"
            ' The Long sum is stored in an Integer, so a total above Integer.MaxValue throws an
            ' OverflowException. The outer Catch reports that as code 100.
            ProIntr = __Amount.Sum()
            Amount = ProIntr
            Settel = ""
            ' A single amount produces no Settel text and no Amount1 field. For {5000, 3000},
            ' Settel becomes "1=5000" LF "2=3000", Amount1 is "5000" and Amount2 is "3000".
            If __Amount.Length > 1 Then
                PrCode = "00"
                For i As Integer = 0 To __Amount.Length - 1
                    If i > 0 Then
                        Settel &= vbLf
                    End If
                    Settel &= i + 1 & "=" & __Amount(i)

                    If i = 0 Then
                        Amount1 = __Amount(i)
                    ElseIf i = 1 Then
                        Amount2 = __Amount(i)
                    ElseIf i = 2 Then
                        Amount3 = __Amount(i)
                    ElseIf i = 3 Then
                        Amount4 = __Amount(i)
                    ElseIf i = 4 Then
                        Amount5 = __Amount(i)
                    ElseIf i = 5 Then
                        Amount6 = __Amount(i)
                    ElseIf i = 6 Then
                        Amount7 = __Amount(i)
                    ElseIf i = 7 Then
                        Amount8 = __Amount(i)
                    ElseIf i = 8 Then
                        Amount9 = __Amount(i)
                    ElseIf i = 9 Then
                        Amount10 = __Amount(i)
                    End If
                Next
            End If
            ' IBANs are placed by position without checking that their count matches the amounts.
            If _IBans IsNot Nothing AndAlso _IBans.Length > 0 Then
                For i As Integer = 0 To _IBans.Length - 1
                    If i = 0 Then
                        ID1 = _IBans(i)
                    ElseIf i = 1 Then
                        ID2 = _IBans(i)
                    ElseIf i = 2 Then
                        ID3 = _IBans(i)
                    ElseIf i = 3 Then
                        ID4 = _IBans(i)
                    ElseIf i = 4 Then
                        ID5 = _IBans(i)
                    ElseIf i = 5 Then
                        ID6 = _IBans(i)
                    ElseIf i = 6 Then
                        ID7 = _IBans(i)
                    ElseIf i = 7 Then
                        ID8 = _IBans(i)
                    ElseIf i = 8 Then
                        ID9 = _IBans(i)
                    ElseIf i = 9 Then
                        ID10 = _IBans(i)
                    End If
                Next
            End If
            ' Any purchase ID list, even one with a single entry, changes the process code from
            ' "00" to "54".
            If _PurchaseIDs IsNot Nothing AndAlso _PurchaseIDs.Length > 0 Then
                PrCode = "54"
                For i As Integer = 0 To _PurchaseIDs.Length - 1
                    If i = 0 Then
                        D1 = _PurchaseIDs(i)
                    ElseIf i = 1 Then
                        D2 = _PurchaseIDs(i)
                    ElseIf i = 2 Then
                        D3 = _PurchaseIDs(i)
                    ElseIf i = 3 Then
                        D4 = _PurchaseIDs(i)
                    ElseIf i = 4 Then
                        D5 = _PurchaseIDs(i)
                    ElseIf i = 5 Then
                        D6 = _PurchaseIDs(i)
                    ElseIf i = 6 Then
                        D7 = _PurchaseIDs(i)
                    ElseIf i = 7 Then
                        D8 = _PurchaseIDs(i)
                    ElseIf i = 8 Then
                        D9 = _PurchaseIDs(i)
                    ElseIf i = 9 Then
                        D10 = _PurchaseIDs(i)
                    End If
                Next
            End If

            ' Print lines are used only when titles and texts have equal counts. Each pair goes to
            ' both the holder slot and the merchant slot as "title=text"; with two pairs,
            ' R1Holder/R0Merchant and R3Holder/R2Merchant are filled.
            If _PrintTitle IsNot Nothing AndAlso _PrintTitle.Length > 0 _
                    AndAlso _PrintTitle.Length = _PrintText.Length Then
                For j As Integer = 0 To _PrintTitle.Length - 1
                    If j = 0 Then
                        R1Holder = _PrintTitle(j) & "=" & _PrintText(j)
                        R0Merchant = _PrintTitle(j) & "=" & _PrintText(j)
                    ElseIf j = 1 Then
                        R3Holder = _PrintTitle(j) & "=" & _PrintText(j)
                        R2Merchant = _PrintTitle(j) & "=" & _PrintText(j)
                    ElseIf j = 2 Then
                        R5Holder = _PrintTitle(j) & "=" & _PrintText(j)
                        R4Merchant = _PrintTitle(j) & "=" & _PrintText(j)
                    ElseIf j = 3 Then
                        R7Holder = _PrintTitle(j) & "=" & _PrintText(j)
                        R6Merchant = _PrintTitle(j) & "=" & _PrintText(j)
                    ElseIf j = 4 Then
                        R9Holder = _PrintTitle(j) & "=" & _PrintText(j)
                        R8Merchant = _PrintTitle(j) & "=" & _PrintText(j)
                    End If
                Next
            End If
            ' Clears the per-payment flags before anything is sent, so nothing left over from the
            ' previous call can end this one early.
            ResponseGiven = False
            Ack = False
            WaitVal = False
            ' Rsps must be filled before NewRequestData runs, since the frame is built only from
            ' Rsps, Settel and KeyValue.
            ClearRequestPayData()
            CodePay = NewRequestData()
            Dim success As Boolean
            ' A connected socket from an earlier call is closed, and a fresh one is opened for
            ' each payment.
            If _PortTypeUsed = _PortType.LAN Then
                If sockTCP IsNot Nothing AndAlso sockTCP.Connected Then
                    sockTCP.Close()
                End If
                sockTCP = New System.Net.Sockets.Socket(Net.Sockets.AddressFamily.InterNetwork, System.Net.Sockets.SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                sockTCP.ReceiveBufferSize = 1000
                Dim ar As IAsyncResult = sockTCP.BeginConnect(EndPointTCP, Nothing, Nothing)
                ' Waits at most 4 seconds for the connection; on timeout success stays False and
                ' the check below reports code 100.
                success = ar.AsyncWaitHandle.WaitOne(4000, True)
            Else
                ' DiscardInBuffer drops bytes left over from an earlier exchange so they are not
                ' parsed as this payment's reply.
                ParsianPort.Open()
                ParsianPort.DiscardInBuffer()
                ParsianPort.DiscardOutBuffer()
            End If


            ' For LAN, both the wait result and Connected must be true; otherwise the Else branch
            ' reports code 100 without sending anything.
            If (_PortTypeUsed = _PortType.Serial AndAlso ParsianPort.IsOpen) Or
               (_PortTypeUsed = _PortType.LAN AndAlso success AndAlso sockTCP.Connected) Then
                Dim _tmpByteRaw As Byte()
                If _PortTypeUsed = _PortType.LAN Then
                    sockTCP.Send(CodePay, CodePay.Length, Net.Sockets.SocketFlags.None)
                    ' Receive buffer of ReceiveBufferSize bytes (1000), reused for every LAN read;
                    ' a reply longer than that arrives over several loop passes.
                    _tmpByteRaw = New Byte(sockTCP.ReceiveBufferSize - 1) {}
                Else
                    ParsianPort.Write(CodePay, 0, CodePay.Length)
                    ' Short pause after the serial write before polling starts.
                    Threading.Thread.Sleep(200)
                End If
                POSResponded = True
                ' 2 × 60000 / 300 = 400 polls of about 300 ms each, roughly two minutes of silence
                ' before a timeout. The value first computed from 10000 is overwritten straight
                ' away.
                Dim Interval As Integer = 300
                Dim Count As Integer = 10000 / Interval
                Count = 2 * 60000 / Interval
                Dim FinalResponseData As New POS.POS.POSResponseData
                Dim TimeOutCount As Integer
                Dim _DataRaw As String
                ' Each pass sleeps, reads whatever has arrived, and either keeps waiting or ends
                ' the payment with one event. The loop also ends when POSResponded is cleared, as
                ' the Catch below does.
                While POSResponded
                    Try
                        Threading.Thread.Sleep(Interval)
                        If _PortTypeUsed = _PortType.Serial Then
                            ' After data first shows up, one more interval is waited and read
                            ' again, so a frame split across two serial reads is joined before
                            ' parsing.
                            _DataRaw = ParsianPort.ReadExisting()
                            If _DataRaw <> "" Then
                                Threading.Thread.Sleep(Interval)
                                Dim tmpData As String = ParsianPort.ReadExisting()
                                If tmpData <> "" Then
                                    _DataRaw &= tmpData
                                End If
                            End If
                        End If
                        ' A closed port or dropped socket ends the payment at once with code 100.
                        If (_PortTypeUsed = _PortType.Serial AndAlso Not ParsianPort.IsOpen) _
                            Or (_PortTypeUsed = _PortType.LAN AndAlso Not sockTCP.Connected) Then
                            POSResponded = False
                            Dim t_Data As New POS.POS.POSResponseData
                            t_Data.ResponseCode = 100
                            t_Data.ResponseFa = "دستگاه خراب می باشد."
                            t_Data.ResponseEn = "Broken Pos.."
                            t_Data.Amount = __Amount.Sum()
                            If Not ResponseGiven Then
                                RaiseEvent POSResponse(t_Data)
                                ResponseGiven = True
                            End If
                            Exit While
                        ElseIf (_PortTypeUsed = _PortType.Serial AndAlso _DataRaw.Length > 0) _
                                Or (_PortTypeUsed = _PortType.LAN AndAlso sockTCP.Available <> 0) _
                                 Then

                            ' The shared buffer is zeroed first so bytes from a longer earlier
                            ' read do not remain after a shorter one.
                            If _PortTypeUsed = _PortType.LAN Then
                                Array.Clear(_tmpByteRaw, 0, _tmpByteRaw.Length)
                                sockTCP.Receive(_tmpByteRaw, _tmpByteRaw.Length, Net.Sockets.SocketFlags.None)

                            Else
                                ' The serial text is re-encoded so both transports reach the same
                                ' byte-to-string step below.
                                _tmpByteRaw = System.Text.Encoding.UTF8.GetBytes(_DataRaw)

                            End If
                            ' ASCII decoding turns any byte above 127 into "?". The backward scan
                            ' collects the run of trailing NUL characters and removes it with
                            ' Replace. For "ABC" followed by three NULs the result is "ABC"; a
                            ' buffer made only of NULs is left as it is.
                            Dim _tmp As String = System.Text.Encoding.ASCII.GetString(_tmpByteRaw, 0, _tmpByteRaw.Length)
                            Dim _toTrim As String = ""
                            For i As Integer = _tmp.Length - 1 To 0 Step -1
                                If _tmp(i) = vbNullChar Then
                                    _toTrim &= vbNullChar
                                Else
                                    If _toTrim <> "" Then
                                        _tmp = _tmp.Replace(_toTrim, "")
                                    End If
                                    Exit For
                                End If
                            Next

                            ' The parse runs before Ack is checked, so a frame too short for
                            ' GetParsedResp throws into the Catch below and is reported as code
                            ' 100.
                            Dim ResponseData As POS.POS.POSResponseData = GetParsedResp(_tmp)
                            If Ack Then
                                TimeOutCount = 0
                                FinalResponseData.ResponseCode = 0

                                If Not ResponseGiven Then
                                    RaiseEvent POSResponse(FinalResponseData)
                                    ResponseGiven = True
                                End If
                                FinalResponseData = New POS.POS.POSResponseData
                                Exit While
                            Else
                                ' Code -1 is ignored and polling continues with the timeout
                                ' counter reset.
                                If ResponseData.ResponseCode = -1 Then
                                    TimeOutCount = 0
                                Else
                                    TimeOutCount = 0
                                    Dim CanNext As Boolean = True
                                    ' Approval with confirmation: POSWaitforAck is raised and the
                                    ' thread blocks until Ack turns True or the wait runs out.
                                    If ResponseData.ResponseCode = 0 AndAlso NewVerification Then
                                        Ack = False
                                        Ack_Result = Nothing
                                        Dim timerSeconds As Integer = 0
                                        Dim timercount As Integer = 200
                                        RaiseEvent POSWaitforAck(ResponseData)
                                        ' Polls every 200 ms; timerSeconds runs from 0 until it
                                        ' exceeds 200, so the wait lasts about 202 × 200 ms, a
                                        ' little over 40 seconds.
                                        While Not Ack

                                            Threading.Thread.Sleep(200)
                                            If timerSeconds > timercount Then
                                                Exit While
                                            End If
                                            timerSeconds += 1
                                        End While
                                        ' CanNext stays True only if Ack arrived in time and
                                        ' Ack_Result is still Nothing; a timeout or any Ack_Result
                                        ' value leads to the reject frame.
                                        If timerSeconds <= timercount AndAlso Ack_Result Is Nothing Then

                                        Else
                                            CanNext = False
                                        End If
                                    ElseIf Not NewVerification Then
                                        Ack = True
                                    End If
                                    Try

                                        If ResponseData.ResponseCode = 0 Then
                                            ' Date and time are forced to 4 characters. A shorter
                                            ' numeric value is zero-padded, so "930" becomes
                                            ' "0930"; a longer one keeps its first 4 characters; a
                                            ' shorter non-numeric value throws into the Catch
                                            ' below.
                                            If ResponseData.Time IsNot Nothing AndAlso ResponseData.Time.Length < 4 Then
                                                Dim InterwT As Integer = ResponseData.Time
                                                ResponseData.Time = InterwT.ToString("0000")
                                            ElseIf ResponseData.Time IsNot Nothing AndAlso ResponseData.Time.Length > 4 Then
                                                ResponseData.Time = ResponseData.Time.Substring(0, 4)
                                            End If
                                            If ResponseData.Date IsNot Nothing AndAlso ResponseData.Date.Length < 4 Then
                                                Dim InterwT As Integer = ResponseData.Date
                                                ResponseData.Date = InterwT.ToString("0000")
                                            ElseIf ResponseData.Date IsNot Nothing AndAlso ResponseData.Date.Length > 4 Then
                                                ResponseData.Date = ResponseData.Date.Substring(0, 4)
                                            End If

                                            ' The next frame is built from Rsps only: tags 17 and
                                            ' 18 when confirmed, tags 16 and 18 when refused or
                                            ' timed out.
                                            If CanNext Then
                                                ClearRequestAck()
                                                CodePay = NewRequestDataSign()
                                            Else
                                                ClearRequest()
                                                CodePay = NewRequestDataSign()

                                            End If
                                        Else
                                            Try
                                                ' Codes 98 and 99 are reported without an error log
                                                ' entry; every other non-zero code is logged before
                                                ' the event is raised.
                                                If ResponseData.ResponseCode <> 98 And ResponseData.ResponseCode <> 99 Then
                                                    Throw New Exception("POS Failed To Pay. Code : " & ResponseData.ResponseCode.ToString)
                                                End If
                                            Catch ex As Exception
                                                HandleEx(ex, False)
                                            End Try
                                            FinalResponseData = New POS.POS.POSResponseData
                                            If Not ResponseGiven Then
                                                RaiseEvent POSResponse(ResponseData)
                                                ResponseGiven = True
                                            End If
                                        End If
                                    Catch ex As Exception
                                        ' A failure while handling an approved response falls back
                                        ' to the refusal frame and marks CanNext False, which
                                        ' later leads to code 107 when NewVerification is on.
                                        ClearRequest()
                                        CodePay = NewRequestDataSign()
                                        CanNext = False
                                        ex.Source = "خطا در فرمت داده است"
                                        HandleEx(ex, False)
                                    End Try
                                    ' For serial, BytesSent is simply set to the frame length, so
                                    ' the incomplete-send check below can only fail for LAN.
                                    Dim BytesSent As Integer = CodePay.Length


                                    ' CodePay is written for every code except 98. After a
                                    ' non-zero code no new frame has been built, so CodePay still
                                    ' holds the frame built before this reply.
                                    If _PortTypeUsed = _PortType.LAN Then
                                        If Not ResponseData.ResponseCode = 98 Then
                                            BytesSent = sockTCP.Send(CodePay, CodePay.Length, Net.Sockets.SocketFlags.None)
                                        End If
                                    Else
                                        If Not ResponseData.ResponseCode = 98 Then
                                            ParsianPort.Write(CodePay, 0, CodePay.Length)
                                        End If
                                        BytesSent = CodePay.Length
                                    End If
                                    ' After a fully sent acknowledge or reject, the timeout window
                                    ' restarts at 400 polls and the approval is kept in
                                    ' FinalResponseData for the success path.
                                    If ResponseData.ResponseCode = 0 Then
                                        If BytesSent = CodePay.Length Then
                                            Count = 2 * 60000 / Interval
                                            WaitVal = True


                                            FinalResponseData = ResponseData
                                            ' A refused or timed-out confirmation ends the payment
                                            ' here with code 107; the RRN is kept so the caller
                                            ' can tell which transaction was refused.
                                            If NewVerification AndAlso Not CanNext Then
                                                Dim ex As New Exception(If(Ack_Result IsNot Nothing, Ack_Result, ""))
                                                ex.Source = "خطا در تایید تراکنش قبلی"
                                                HandleEx(ex, False)
                                                Dim t_Data As New POS.POS.POSResponseData
                                                t_Data.ResponseCode = 107
                                                t_Data.RRN = ResponseData.RRN
                                                t_Data.ResponseFa = If(Ack_Result IsNot Nothing AndAlso Ack_Result <> "", Ack_Result, "خطا در تایید تراکنش قبلی")
                                                t_Data.ResponseEn = If(Ack_Result IsNot Nothing AndAlso Ack_Result <> "", Ack_Result, "Error in Verifying the Current Transaction")
                                                t_Data.Amount = __Amount.Sum()
                                                If Not ResponseGiven Then
                                                    RaiseEvent POSResponse(t_Data)
                                                    ResponseGiven = True
                                                End If
                                                Exit While
                                            End If
                                        Else
                                            ' Reached only when Socket.Send wrote fewer bytes than
                                            ' the frame holds.
                                            Dim t_Data As New POS.POS.POSResponseData
                                            t_Data.ResponseCode = 109
                                            t_Data.ResponseFa = "خطا در ارسال اطلاعات"
                                            t_Data.ResponseEn = "Error in Sending Data"
                                            Try
                                                Throw New Exception("POS response not T.C.P")
                                            Catch ex As Exception
                                                ex.Source = "خطا در ارسال اطلاعات"
                                                HandleEx(ex, False)
                                            End Try
                                            If Not ResponseGiven Then
                                                RaiseEvent POSResponse(t_Data)
                                                ResponseGiven = True
                                            End If
                                            Exit While
                                        End If
                                    Else
                                        ' Non-zero codes end the loop with the terminal's own
                                        ' parsed response; as above, 98 is not logged.
                                        Try
                                            If ResponseData.ResponseCode <> 98 Then
                                                Throw New Exception("POS Failed To Pay. Code : " & ResponseData.ResponseCode.ToString)
                                            End If
                                        Catch ex As Exception
                                            HandleEx(ex, False)
                                        End Try

                                        FinalResponseData = New POS.POS.POSResponseData
                                        If Not ResponseGiven Then
                                            RaiseEvent POSResponse(ResponseData)
                                            ResponseGiven = True
                                        End If
                                        Exit While
                                    End If
                                End If
                            End If
                        End If
                        ' Counts polls since the last handled frame; every handled frame resets it
                        ' to 0 first, so this increment leaves it at 1.
                        TimeOutCount += 1
                        If TimeOutCount > Count Then
                            Try
                                Throw New Exception(If(WaitVal, "True", "False") & ",Writing Error as Count>Count: " & TimeOutCount & ">" & Count & ",Retries:" & ErrCount)
                            Catch ex As Exception
                                ex.Source = "خطا در ارسال اطلاعات"
                                HandleEx(ex, False)
                            End Try

                            ' Once WaitVal is set, a timeout resends CodePay up to twice (ErrCount
                            ' 0 → 1 → 2), each time with a fresh 400-poll window, before failing
                            ' with code 108.
                            If WaitVal Then
                                If ErrCount < 2 Then
                                    ErrCount += 1
                                    TimeOutCount = 0
                                    If _PortTypeUsed = _PortType.LAN Then

                                        Dim writeLen As Integer = sockTCP.Send(CodePay, CodePay.Length, Net.Sockets.SocketFlags.None)
                                    Else
                                        ParsianPort.Write(CodePay, 0, CodePay.Length)

                                    End If
                                    Continue While
                                End If
                            End If

                            ' Timeouts with no confirmation sent, or with retries used up, report
                            ' 108 if WaitVal is set and 100 otherwise.
                            Dim t_Data As New POS.POS.POSResponseData
                            If WaitVal Then
                                t_Data.ResponseCode = 108
                            Else
                                t_Data.ResponseCode = 100
                            End If
                            t_Data.ResponseFa = "پرداخت با مشکل مواجه شده است"
                            t_Data.ResponseEn = "Operation Failed"
                            t_Data.Amount = __Amount.Sum()

                            If Not ResponseGiven Then
                                RaiseEvent POSResponse(t_Data)
                                ResponseGiven = True
                            End If
                            Exit While
                        End If

                    Catch ex As Exception
                        ' Clearing POSResponded ends the loop even when the message is "Port
                        ' Error". In that case no event is raised here, though the cancel and
                        ' close steps still run.
                        POSResponded = False
                        If Not ex.Message = "Port Error" Then
                            If Not ex.Message = "Port Error" Then
                                ex.Source = "خطا در اتصال به سرصفحه کارتخوان"
                                HandleEx(ex, False)
                            End If
                            Dim t_Data As New POS.POS.POSResponseData
                            t_Data.ResponseCode = 100
                            t_Data.ResponseFa = "دستگاه خراب می باشد."
                            t_Data.ResponseEn = "Broken Pos.."
                            t_Data.Amount = __Amount.Sum()

                            If Not ResponseGiven Then
                                RaiseEvent POSResponse(t_Data)
                                ResponseGiven = True
                            End If
                            Exit While
                        End If
                    End Try
                End While
            Else
                ' Reached when the port did not open or the socket did not connect in time.
                Dim t_Data As New POS.POS.POSResponseData
                t_Data.ResponseCode = 100
                t_Data.ResponseFa = "دستگاه خراب می باشد."
                t_Data.ResponseEn = "Broken Pos.."
                t_Data.Amount = __Amount.Sum()
                If Not ResponseGiven Then
                    RaiseEvent POSResponse(t_Data)
                    ResponseGiven = True
                End If
            End If
        Catch ex As Exception
            ' Catches failures outside the polling loop, such as array mapping, frame building,
            ' port opening or connecting, and reports them as code 100 "Operation Failed".
            ex.Source = "خطای ناشناخته"
            HandleEx(ex, False)
            Dim t_Data As New POS.POS.POSResponseData
            t_Data.ResponseCode = 100
            t_Data.ResponseFa = "پرداخت با مشکل مواجه شده است"
            t_Data.ResponseEn = "Operation Failed"
            t_Data.Amount = __Amount.Sum()
            If Not ResponseGiven Then
                RaiseEvent POSResponse(t_Data)
                ResponseGiven = True
            End If
        End Try
        ' Cancel and close run after every outcome, including errors, so each payment ends with
        ' the transport released.
        Dim i_do As Object = Port_Dispose()
        PortClose()

    End Sub
    ''' <summary>
    ''' Parsing failures are swallowed, leaving _RespParsed empty, and the method returns early when
    ''' PortError is set; a failure elsewhere is shown in a message box.
    ''' </summary>
    Private Sub SetText1([text] As String)
        Try
            Dim _RespParsed As String = String.Empty

            Try
                _RespParsed = parsianObj.GetParsedResp([text])
            Catch ex As Exception

            End Try
            If PortError Then Exit Sub
            Dim delimiterChars As Char() = {"="c}

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stops any polling and sends a cancel frame (tags 07 and 18). It returns True when the whole
    ''' frame was written (always True for serial) and False on any exception, such as a socket that
    ''' was never created.
    ''' </summary>
    Public Function Port_Dispose()
        Try
            POSResponded = False
            Threading.Thread.Sleep(500)

            ClearRequestCancel()
            CodePay = NewRequestDataSign()
            If _PortTypeUsed = _PortType.LAN Then
                Dim writeLen As Integer = sockTCP.Send(CodePay, CodePay.Length, Net.Sockets.SocketFlags.None)
                If writeLen = CodePay.Length Then
                    Return True
                Else
                    Return False
                End If
            Else
                ParsianPort.Write(CodePay, 0, CodePay.Length)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Close and Dispose run for the active transport only; exceptions are logged rather than
    ''' thrown, so PayAmount can always finish.
    ''' </summary>
    Public Sub PortClose()
        Try
            If _PortTypeUsed = _PortType.LAN Then
                sockTCP.Close()
                sockTCP.Dispose()
            Else
                ParsianPort.Close()
                ParsianPort.Dispose()
            End If
        Catch ex As Exception
            ex.Source = "بستن رابط ارتباطی کارتخوان"
            HandleEx(ex, False)
        End Try

    End Sub
    ''' <summary>
    ''' The body is empty; serial input is instead polled with ReadExisting inside PayAmount.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles ParsianPort.DataReceived
    End Sub
    Private Sub SetTextRaw(ByVal [text] As String)
    End Sub
    Private Sub SetTextRespParsed(ByVal [text] As String)
    End Sub
    ''' <summary>
    ''' Bytes of the most recently built frame; sends and timeout retries reuse it until another
    ''' NewRequestData* call replaces it.
    ''' </summary>
    Dim CodePay As Byte()

    ''' <summary>
    ''' Builds a payment frame from Rsps plus the nested Settel and KeyValue fields. The 3-digit
    ''' length fields assume each value is under 1000 characters, because PadLeft never shortens
    ''' longer counts.
    ''' </summary>
    Private Function NewRequestData() As Byte()
        Dim OutData As String = ""

        For Each Rs As KeyValuePair(Of String, String) In Rsps
            If Not String.IsNullOrEmpty(Rs.Value) Then
                ' Each field is a 2-character tag, a 3-digit zero-padded length and the value, so
                ' tag "12" with "5000" becomes "120045000".
                OutData &= Rs.Key.PadLeft(2, " ") & Rs.Value.Length.ToString.PadLeft(3, "0") & Rs.Value
            End If
        Next
        ' Lines are split on CRLF after LF is converted, so both line endings work. Lines without
        ' exactly one "=" are skipped.
        If Not String.IsNullOrEmpty(Settel) Then

            Settel = Settel.Replace(vbLf, vbCrLf)
            For Each Sta In Settel.Split(New String() {vbCrLf}, StringSplitOptions.None)
                Dim tmpRsp As String = ""
                Dim tmp = Sta.Split("=")
                If tmp.Length = 2 Then
                    ' The line "1=5000" gives the inner text "190011" + "120045000", 15 characters
                    ' long, which is sent as "19015" followed by that inner text.
                    tmpRsp = tmpRsp & "19".PadLeft(2, " ") & tmp(0).Length.ToString.PadLeft(3, "0") & tmp(0) &
                    "12".PadLeft(2, " ") & tmp(1).Length.ToString.PadLeft(3, "0") & tmp(1)


                    OutData &= "19".PadLeft(2, " ") _
                                & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp
                End If
            Next
        End If
        If Not String.IsNullOrEmpty(KeyValue) Then

            KeyValue = KeyValue.Replace(vbLf, vbCrLf)
            For Each Sta In KeyValue.Split(New String() {vbCrLf}, StringSplitOptions.None)
                Dim tmpRsp As String = ""
                Dim tmp = Sta.Split("=")
                If tmp.Length = 2 Then
                    tmpRsp = tmpRsp & "26".PadLeft(2, " ") & tmp(0).Length.ToString.PadLeft(3, "0") & tmp(0) &
                    "25".PadLeft(2, " ") & tmp(1).Length.ToString.PadLeft(3, "0") & tmp(1)


                    ' The same inner text appears twice, once under tag 26 and once under tag 25,
                    ' each with its own length header.
                    OutData &= "26".PadLeft(2, " ") _
                                & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp &
                                    "25".PadLeft(2, " ") _
                                    & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp
                End If
            Next
        End If

        ' The whole body is wrapped as field "00" with its length. With only "01"="00",
        ' "12"="5000" and "18"="OK" the body has 23 characters, giving "00023" + body, 28
        ' characters in all.
        OutData = "00".PadLeft(2, " ") & OutData.Length.ToString.PadLeft(3, "0") & OutData
        Request = OutData
        Dim encoding As Text.Encoding = Text.Encoding.GetEncoding("ISO-8859-1")
        ' A 4-digit character count goes in front before encoding; for the example above the bytes
        ' start with "0028". ISO-8859-1 uses one byte per character, so this count matches the
        ' byte length for Latin-1 text.
        Dim bytes As Byte() = encoding.GetBytes(OutData.Length.ToString.PadLeft(4, "0") & OutData)
        Console.WriteLine("Request:" & OutData)
        Return bytes
    End Function
    ''' <summary>
    ''' Same framing as NewRequestData, with extra console output of the raw frame.
    ''' </summary>
    Private Function NewRequestDataDebug() As Byte()
        Dim OutData As String = ""

        For Each Rs As KeyValuePair(Of String, String) In Rsps
            If Not String.IsNullOrEmpty(Rs.Value) Then
                OutData &= Rs.Key.PadLeft(2, " ") & Rs.Value.Length.ToString.PadLeft(3, "0") & Rs.Value
            End If
        Next
        If Not String.IsNullOrEmpty(Settel) Then

            Settel = Settel.Replace(vbLf, vbCrLf)
            ' Splitting on LF after the CRLF conversion leaves a CR at the end of every piece
            ' except the last, and that CR is counted in the value lengths.
            For Each Sta In Settel.Split(vbLf)
                Dim tmpRsp As String = ""
                Dim tmp = Sta.Split("=")
                If tmp.Length = 2 Then
                    tmpRsp = tmpRsp & "19".PadLeft(2, " ") & tmp(0).Length.ToString.PadLeft(3, "0") & tmp(0) &
                    "12".PadLeft(2, " ") & tmp(1).Length.ToString.PadLeft(3, "0") & tmp(1)

                    OutData &= "19".PadLeft(2, " ") _
                                & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp
                End If
            Next
        End If
        If Not String.IsNullOrEmpty(KeyValue) Then

            KeyValue = KeyValue.Replace(vbLf, vbCrLf)
            For Each Sta In KeyValue.Split(vbLf)
                Dim tmpRsp As String = ""
                Dim tmp = Sta.Split("=")
                If tmp.Length = 2 Then
                    tmpRsp = tmpRsp & "26".PadLeft(2, " ") & tmp(0).Length.ToString.PadLeft(3, "0") & tmp(0) &
                    "25".PadLeft(2, " ") & tmp(1).Length.ToString.PadLeft(3, "0") & tmp(1)

                    OutData &= "26".PadLeft(2, " ") _
                                & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp &
                                    "25".PadLeft(2, " ") _
                                    & tmpRsp.Length.ToString.PadLeft(3, "0") & tmpRsp
                End If
            Next
        End If

        Dim FullData As String = "00".PadLeft(2, " ") & OutData.Length.ToString.PadLeft(3, "0") & OutData
        Console.WriteLine("Raw Request:" & FullData)
        Request = FullData
        Dim encoding As Text.Encoding = Text.Encoding.GetEncoding("ISO-8859-1")
        Dim bytes As Byte() = encoding.GetBytes(FullData.Length.ToString.PadLeft(4, "0") & FullData)
        Console.WriteLine("Request:" & FullData)
        Return bytes
    End Function
    ''' <summary>
    ''' Builds a frame from Rsps alone, with no settlement or key fields. It is used for the
    ''' acknowledge, reject and cancel frames; any exception returns Nothing.
    ''' </summary>
    Private Function NewRequestDataSign() As Byte()
        Try
            Dim OutData As String = ""

            For Each Rs As KeyValuePair(Of String, String) In Rsps
                If Not String.IsNullOrEmpty(Rs.Value) Then
                    OutData &= Rs.Key.PadLeft(2, " ") & Rs.Value.Length.ToString.PadLeft(3, "0") & Rs.Value
                End If
            Next

            Dim FullData As String = "00".PadLeft(2, " ") & OutData.Length.ToString.PadLeft(3, "0") & OutData
            Console.WriteLine(FullData)
            Request = FullData
            Dim encoding As Text.Encoding = Text.Encoding.GetEncoding("ISO-8859-1")
            Return encoding.GetBytes(FullData.Length.ToString.PadLeft(4, "0") & FullData)
        Catch ex As Exception
            ' A Nothing result makes the next CodePay.Length throw, which the surrounding Catch
            ' blocks in PayAmount or Port_Dispose handle.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Acknowledge frame content: tags 17 and 18, both "OK".
    ''' </summary>
    Private Sub ClearRequestAck()
        Rsps.Clear()
        Rsps.Add("17", "OK")
        Rsps.Add("18", "OK")
    End Sub
    ''' <summary>
    ''' Reject frame content, used when confirmation fails or handling throws: tags 16 and 18.
    ''' </summary>
    Private Sub ClearRequest()
        Rsps.Clear()
        Rsps.Add("16", "OK")
        Rsps.Add("18", "OK")
    End Sub
    ''' <summary>
    ''' Cancel frame content sent by Port_Dispose: tags 07 and 18.
    ''' </summary>
    Private Sub ClearRequestCancel()
        Rsps.Clear()
        Rsps.Add("07", "OK")
        Rsps.Add("18", "OK")
    End Sub
    ''' <summary>
    ''' Maps the current property values onto protocol tags; properties left Nothing or empty drop
    ''' out of the frame. Dictionary.Add throws on a repeated key, so each tag may appear only once
    ''' here.
    ''' </summary>
    Private Sub ClearRequestPayData()
        Rsps.Clear()
        Rsps.Add("01", PrCode)
        Rsps.Add("12", Amount)
        Rsps.Add("03", Currency)
        Rsps.Add("50", R1Holder)
        Rsps.Add("51", R2Merchant)
        Rsps.Add("52", R3Holder)
        Rsps.Add("53", R4Merchant)
        Rsps.Add("54", R5Holder)
        Rsps.Add("55", R6Merchant)
        Rsps.Add("56", R7Holder)
        Rsps.Add("57", R8Merchant)
        Rsps.Add("58", R9Holder)
        Rsps.Add("59", R0Merchant)
        Rsps.Add("60", T1Holder)
        Rsps.Add("61", T2Merchant)
        Rsps.Add("62", Service)
        Rsps.Add("63", ServiceGroup)
        ' An empty value, so tag 64 never reaches the frame.
        Rsps.Add("64", "")
        Rsps.Add("65", Amount1)
        Rsps.Add("66", ID1)
        Rsps.Add("67", D1)
        Rsps.Add("68", Amount2)
        Rsps.Add("69", ID2)
        Rsps.Add("70", D2)
        Rsps.Add("71", Amount3)
        Rsps.Add("72", ID3)
        Rsps.Add("73", D3)
        Rsps.Add("74", Amount4)
        Rsps.Add("75", ID4)
        Rsps.Add("76", D4)
        Rsps.Add("77", Amount5)
        Rsps.Add("78", ID5)
        Rsps.Add("79", D5)
        Rsps.Add("80", Amount6)
        Rsps.Add("81", ID6)
        Rsps.Add("82", D6)
        Rsps.Add("83", Amount7)
        Rsps.Add("84", ID7)
        Rsps.Add("85", D7)
        Rsps.Add("86", Amount8)
        Rsps.Add("87", ID8)
        Rsps.Add("88", D8)
        Rsps.Add("89", Amount9)
        Rsps.Add("90", ID9)
        Rsps.Add("91", D9)
        Rsps.Add("92", Amount10)
        Rsps.Add("93", ID10)
        Rsps.Add("94", D10)
        Rsps.Add("18", "OK")
    End Sub
    ''' <summary>
    ''' Checked only by SetText1, where it makes that method return early.
    ''' </summary>
    Dim PortError As Boolean

    ''' <summary>
    ''' Condition of the polling loop in PayAmount; Port_Dispose and the loop's Catch clear it.
    ''' </summary>
    Dim POSResponded As Boolean

    ''' <summary>
    ''' Integer copy of the amount total; Amount and tag 12 receive its text.
    ''' </summary>
    Dim ProIntr As Integer

    ''' <summary>
    ''' Turns one raw reply into a POSResponseData. The code sits at a fixed position, and the other
    ''' fields are found by their tags; missing fields come back as empty strings. Nothing input
    ''' returns an empty object, and input shorter than 16 characters throws from GetTrxnResp.
    ''' </summary>
    Public Function GetParsedResp(_Res As String) As POS.POS.POSResponseData
        Dim RespData As New POS.POS.POSResponseData
        If Not _Res Is Nothing Then
            RespData.ResponseCode = GetTrxnResp(_Res)
            ' Titles come from the table built by the constructors; a code with no row gets the -1
            ' or "Undefined Operation" titles below.
            Dim _rd As Integer = RequestData.FindIndex(Function(Req As POSRequestDataCode)
                                                           Return Req.Code = RespData.ResponseCode
                                                       End Function)
            If _rd > -1 Then

                RespData.ResponseFa = RequestData(_rd).FaTitle
                RespData.ResponseEn = RequestData(_rd).EnTitle
            Else
                ' Code -1 gets the no-communication titles; PayAmount ignores such frames and
                ' keeps waiting.
                If RespData.ResponseCode = -1 Then
                    RespData.ResponseFa = "راه ارتباطی با دستگاه فراهم نیست"
                    RespData.ResponseEn = "There Is No Communication With POS"
                Else
                    RespData.ResponseFa = "دستور نامشخص"
                    RespData.ResponseEn = "Undefined Operation"
                End If

            End If

            RespData.TraceNumber = GetTraceNo(_Res)
            RespData.CardNumber = GetPANID(_Res)
            RespData.TerminalID = GetTerminalID(_Res)
            Dim amount As String = GetAmount(_Res)
            ' Amount fields are set only when the extracted text is numeric, so a missing tag 12
            ' leaves them at their defaults.
            If IsNumeric(amount) Then
                RespData.Amount = amount
                RespData.AffectedAmount = amount
            End If
            RespData.RRN = GetTrxnRRN(_Res)
            RespData.DateAndTime = GetTrxnDateTime(_Res)
            ' The date and time text is split at "-", with the first part taken as Date and the
            ' second as Time; without a "-" both stay unset.
            If RespData.DateAndTime.Split("-").Length > 1 Then
                RespData.Date = RespData.DateAndTime.Split("-")(0)
                RespData.Time = RespData.DateAndTime.Split("-")(1)
            End If

            RespData.SNumber = GetTrxnSerial(_Res)


        End If

        Return RespData
    End Function
    ''' <summary>
    ''' Characters 14–15 are the value of the first field: 4 length digits, "00" plus 3 length
    ''' digits, then a 2-character tag and a 3-digit length come first. In "0028" "00023" "01002"
    ''' "00…" it reads "00".
    ''' </summary>
    Public Function GetTrxnResp(ByVal RawResponse As String) As String

        Return RawResponse.Substring(14, 2)
    End Function
    ''' <summary>
    ''' Finds the first "09" after position 0, reads the 3-digit length that follows, and returns
    ''' that many characters after it. For "…09006123456…" it returns "123456". The first match must
    ''' be the real tag, because the same digits in an earlier length or value would be matched
    ''' instead.
    ''' </summary>
    Public Function GetTraceNo(ByVal RawResponse As String) As String
        Dim Output As String = "84"
        If RawResponse.IndexOf("09") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("09") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("09") + 2, 3)))
        End If
        Return Output.Substring(2)
    End Function
    ''' <summary>
    ''' Same tag lookup, here for tag 13. The marker added first is removed with Replace, so an
    ''' absent tag yields an empty string.
    ''' </summary>
    Public Function GetDiscount(ByVal RawResponse As String) As String
        Dim Output As String = "8C"
        If RawResponse.IndexOf("13") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("13") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("13") + 2, 3)))
        End If
        Return Output.Replace("8C", "")
    End Function
    Public Function GetPANID(ByVal RawResponse As String) As String
        Dim Output As String = "8E"
        If RawResponse.IndexOf("33") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("33") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("33") + 2, 3)))
        End If
        Return Output.Replace("8E", "")
    End Function
    Public Function GetTerminalID(ByVal RawResponse As String) As String
        Dim Output As String = "8F"
        If RawResponse.IndexOf("0C") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("0C") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("0C") + 2, 3)))
        End If
        Return Output.Replace("8F", "")
    End Function
    Public Function GetAmount(ByVal RawResponse As String) As String
        Dim Output As String = "90"
        If RawResponse.IndexOf("12") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("12") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("12") + 2, 3)))
        End If
        Return Output.Substring(2)
    End Function
    Public Function GetTrxnSerial(ByVal RawResponse As String) As String
        Dim Output As String = "93"
        If RawResponse.IndexOf("1D") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("1D") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("1D") + 2, 3)))
        End If
        Return Output.Substring(2)
    End Function
    Public Function GetTrxnRRN(ByVal RawResponse As String) As String
        Dim Output As String = "94"
        If RawResponse.IndexOf("0F") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("0F") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("0F") + 2, 3)))
        End If
        Return Output.Substring(2)
    End Function

    Public Function GetTrxnDateTime(ByVal RawResponse As String) As String
        Dim Output As String = "95"
        If RawResponse.IndexOf("14") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("14") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("14") + 2, 3)))
        End If
        Return Output.Substring(2)
    End Function
    ''' <summary>
    ''' Reads a fixed 10 characters after the tag-14 header instead of using the length field.
    ''' </summary>
    Public Function GetTrxnDate(ByVal RawResponse As String) As String
        Dim Output As String = "95"
        If RawResponse.IndexOf("14") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("14") + 5, 10)
        End If
        Return Output.Replace("95", "")
    End Function
    ''' <summary>
    ''' Skips the 10-character date and one separator character, then reads 8 characters, so the
    ''' tag-14 value must have at least 19 characters or Substring throws.
    ''' </summary>
    Public Function GetTrxnTime(ByVal RawResponse As String) As String
        Dim Output As String = "95"
        If RawResponse.IndexOf("14") > 0 Then
            Output &= RawResponse.Substring(RawResponse.IndexOf("14") + 5 + 10 + 1, 8)
        End If
        Return Output.Replace("95", "")
    End Function
End Class
End Namespace
