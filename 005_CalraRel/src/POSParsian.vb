' Drives a card payment terminal over a serial port or a TCP connection and reports each
' transaction's outcome through events. PayAmount copies its arguments into properties.
' SetSalesData turns those properties into the tag map DtlsByTg, and GetSalesReq serializes the
' map into a length-prefixed frame; after sending it, PayAmount polls for replies every 300 ms. A
' reply is cut into fields by GetParsedResp and the tag getters, and an approved reply is answered
' with a confirm or reverse frame, optionally after the caller acknowledges it through
' POSWaitforAck and the Ack and Ack_Result fields. DtlsByTg is shared by every Make/Set method and
' every Get...Req function, so each fill must come right before its serialization. POSResponse is
' raised at most once per PayAmount call, which ends by sending an exit frame and closing the
' transport.
Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Imports System.Net.Sockets
Imports System.Net
Imports CalraRel.Runtime

Public Class POSParsian

    Private Structure IndexedText
        Dim ordr As Integer
        Dim key As String
        Dim val As String
    End Structure

    Private Structure TextPair
        Dim msg As String
        Dim lvl As String
    End Structure

    Private Structure NamedText
        Public MSGSG As String
        Public LVL As String
    End Structure

    ''' <summary>
    ''' Chosen by the constructor used: the COM-name overload sets Serial and the IP overload sets
    ''' LAN. Every send, receive and close branches on it.
    ''' </summary>
    Public Enum _PortType As Integer
        Serial
        LAN
    End Enum

    Public Delegate Sub SetTextCallbackRaw(ByVal text As String)
    Public Delegate Sub SetTextCallbackRespParsed(ByVal text As String)

    ''' <summary>
    ''' Created only by the serial constructor, so it stays Nothing for LAN instances. PayAmount
    ''' opens it, and PortClose closes and disposes it.
    ''' </summary>
    Private WithEvents ParsianPort As SerialPort
    ''' <summary>
    ''' False until an approved reply has been answered. While it is True, a poll timeout first
    ''' resends LastReq up to two times and then reports code 108 instead of 100.
    ''' </summary>
    Public WaitVal As Boolean
    ''' <summary>
    ''' Polled during the wait that follows POSWaitforAck; the event handler or another thread sets
    ''' it to end that wait. Once it is True, the next reply received ends the transaction by
    ''' reporting the stored approved data with code 0. PayAmount sets it True itself when
    ''' NewVerification is False.
    ''' </summary>
    Public Ack As Boolean
    ''' <summary>
    ''' Read after the acknowledgement wait. Any non-Nothing value, even an empty string, marks the
    ''' transaction as refused and makes PayAmount send a reverse frame. A non-empty value becomes
    ''' both message texts of the code 107 report.
    ''' </summary>
    Public Ack_Result As String
    Private PortType As _PortType

    Private LastResponse As POS.POS.POSResponseData
    Private LastRequest As String = ""

    Private DtlsByJson As List(Of IndexedText)
    Private Msgs As New List(Of TextPair)

    Public Codes() As Integer = {0, 12, 50, 51, 54, 55, 56, 58, 61, 65, 99}
    Public FaTitle() As String = {"تراکنش موفق", "شماره کارت اشتباه", "اشتباه در مبلغ درخواستی", "کارت مسدود است", "کارت منقضی شده است", "رمز دوم اشتباه است", "اعتبار کارت کمتر از مقدار درخواستی است", "پین پد برای این کارت رفع انسداد شده است", "مبلغ بیش از حد مجاز", "تعداد دفعات وارد کردن رمز بیش از حد مجاز است", "Djavane pas moafaghiyat amiz !", ""}
    Public EnTitle() As String = {"Maghsad Da Setres Message Request Ast", "", "", "", "", "", "", "", "", "", "", ""}

    ''' <summary>
    ''' Tag-to-value map that each request frame is built from. SetSalesData, MakeConfirmDtls,
    ''' MakeReverseDtls and MakeEXITdtls each clear and refill it. The Get...Req functions enumerate
    ''' it and skip entries whose value is Nothing or empty, so unset properties add nothing to the
    ''' frame.
    ''' </summary>
    Private DtlsByTg As New Dictionary(Of String, String)

    Private SyncObj As Object = New Object

    ''' <summary>
    ''' Guards every RaiseEvent POSResponse in PayAmount so that one call reports a single outcome
    ''' even when several failure paths are reached. It is reset at the start of each PayAmount.
    ''' </summary>
    Dim ResponseRaisedForThisTrxn As Boolean = False

    ''' <summary>
    ''' Target of the TCP connect; built only by the IP constructor.
    ''' </summary>
    Private EP As EndPoint

    ''' <summary>
    ''' Created fresh in each PayAmount for LAN. Its receive buffer size also sets the size of the
    ''' byte array each reply is read into.
    ''' </summary>
    Private listen As Socket

    ''' <summary>
    ''' When True, an approved reply is held until the caller acknowledges it; when False, the
    ''' confirm frame is sent at once.
    ''' </summary>
    Public NewVerification As Boolean
    Public Barcode As String
    Public Line_QR As Boolean

    Dim tPurchaseID As String
    Dim tTotAmount As Integer

    ''' <summary>
    ''' Raised with the final outcome of a PayAmount call. It carries either the parsed terminal
    ''' reply or a locally built result: code 100 (no link, port or reply), 107 (acknowledgement
    ''' refused or timed out), 108 (no answer after the confirm) or 109 (partial TCP send).
    ''' </summary>
    Public Event POSResponse(ByVal theSamanData As POS.POS.POSResponseData)
    ''' <summary>
    ''' Raised synchronously on the PayAmount thread with an approved reply when NewVerification is
    ''' True. The handler, or code it starts, must set Ack to True within about 40 seconds, and must
    ''' set Ack_Result to a non-Nothing text to refuse the transaction.
    ''' </summary>
    Public Event POSWaitforAck(ByVal theSamanData As POS.POS.POSResponseData)

    ''' <summary>
    ''' Condition of PayAmount's polling loop; cleared by the loop's error paths and by
    ''' Port_Dispose.
    ''' </summary>
    Private ReadData As Boolean
    Private Responded As Boolean
    ''' <summary>
    ''' Last frame written to the terminal; a poll timeout after an approved reply resends it.
    ''' </summary>
    Private LastReq As Byte()

    Private RespObj As Intek.PcPosLibrary.Response

    ''' <summary>
    ''' Prepares the serial transport without opening it: 19200 baud, 8 data bits, no parity, one
    ''' stop bit and no handshake, with RTS and DTR held low. PayAmount opens the port.
    ''' </summary>
    Public Sub New(ByVal _COMName As String, _PurchaseID As String, ByVal _NewVerification As Boolean, ByVal _Barcode As String, ByVal _Line_QR As Boolean)
        WaitVal = False
        If Not ParsianPort Is Nothing AndAlso ParsianPort.IsOpen Then
            ParsianPort.Close()
        End If
        ParsianPort = New System.IO.Ports.SerialPort(_COMName, 19200, Parity.None, 8, StopBits.One)
        ' Writes give up after 1 s and blocking reads after 2 s; the polling loop checks
        ' BytesToRead before reading.
        ParsianPort.WriteTimeout = 1000
        ParsianPort.ReadTimeout = 2000
        ParsianPort.ReadBufferSize = 1000
        ParsianPort.RtsEnable = False ' RTS = 0
        ParsianPort.DtrEnable = False ' DTR = 0
        ParsianPort.Handshake = Handshake.None
        PortType = _PortType.Serial
        tPurchaseID = _PurchaseID
        NewVerification = _NewVerification
        Barcode = _Barcode
        Line_QR = _Line_QR
        LastResponse = New POS.POS.POSResponseData
    End Sub

    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, _PurchaseID As String, ByVal _NewVerification As Boolean, ByVal _Barcode As String, ByVal _Line_QR As Boolean)
        WaitVal = False
        LastResponse = New POS.POS.POSResponseData

        Dim IpArray As Byte() = New Byte(3) {}

        IpArray(0) = CByte(_IP.Split(".")(0))
        IpArray(1) = CByte(_IP.Split(".")(1))
        IpArray(2) = CByte(_IP.Split(".")(2))
        IpArray(3) = CByte(_IP.Split(".")(3))

        PortType = _PortType.LAN
        Barcode = _Barcode
        Line_QR = _Line_QR
        tPurchaseID = _PurchaseID
        NewVerification = _NewVerification

        EP = New IPEndPoint(New IPAddress(IpArray), _Port)
    End Sub

    ''' <summary>
    ''' Replies are read by polling in PayAmount, not in this handler.
    ''' </summary>
    Private Sub SamanereseterniPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles ParsianPort.DataReceived

    End Sub


    ''' <summary>
    ''' Holds the text of the last frame built, set by each Get...Req call; it is kept for
    ''' inspection and is not the data that gets sent.
    ''' </summary>
    Public Property Request As String

    Public Property Amount As String
    Public Property PrCode As String
    Public Property Settel As String
    Public Property Currency As String
    Public Property KeyValue As String
    ''' <summary>
    ''' The five holder and five merchant receipt lines are filled in pairs from PayAmount's print
    ''' titles and texts, then sent under tags D1 to D9 and D0.
    ''' </summary>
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
    ''' Per-share amounts for a split payment, filled in PayAmount only when more than one amount is
    ''' given. SetSalesData sends them under tags TP, TQ, TR, TS, TT, TU, TV, TW, TX and TY.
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
    ''' Account identifiers paired with the amounts above, sent under tags PI, QI, RI, SI, TI, UI,
    ''' VI, WI, XI and YI.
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
    ''' Purchase identifiers paired with the amounts above, sent under tags PL, QL, RL, SL, UL, VL,
    ''' WL, XL, YL and ZL. These properties are unrelated to the D1..D0 tags used for receipt lines.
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
    ''' Runs one whole sale synchronously on the calling thread and reports through POSResponse. Up
    ''' to ten amounts, account ids and purchase ids and up to five print lines are copied into
    ''' properties; further items are ignored. After the sales frame is sent, each loop pass sleeps
    ''' 300 ms and reads whatever has arrived. An approved reply is answered with a confirm or
    ''' reverse frame, and the terminal's next reply ends the loop. Afterwards Port_Dispose and
    ''' PortClose release the transport.
    ''' </summary>
    Public Sub PayAmount(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String, ByVal _IBans() As String, ByVal _RegistrationID As String, ByVal _PurchaseIDs() As String)
        Dim connected As Boolean
        Dim bytes As Byte()
        Dim waitCount As Integer
        Dim print_request As Integer = 0
        Try
            Currency = "IRR"
            PrCode = "00"
            ' The Long sum is stored in an Integer and then in the string Amount, so a total above
            ' Integer.MaxValue throws OverflowException. For {50000, 20000}, both hold 70000.
            tTotAmount = __Amount.Sum
            Amount = tTotAmount
            Settel = ""

            ' A single amount leaves the split properties untouched. With two or more, element v
            ' goes to Amount(v+1), and elements past the tenth are not kept.
            If __Amount.Length > 1 Then
                PrCode = "00"

                For v As Integer = 0 To __Amount.Length - 1
                    Settel = Settel & CStr(v + 1) & "=" & CStr(__Amount(v))
                    If v > 0 Then
                        Settel = Settel & vbLf
                    End If
                    If v = 0 Then
                        Amount1 = __Amount(v)
                    ElseIf v = 1 Then
                        Amount2 = __Amount(v)
                    ElseIf v = 2 Then
                        Amount3 = __Amount(v)
                    ElseIf v = 3 Then
                        Amount4 = __Amount(v)
                    ElseIf v = 4 Then
                        Amount5 = __Amount(v)
                    ElseIf v = 5 Then
                        Amount6 = __Amount(v)
                    ElseIf v = 6 Then
                        Amount7 = __Amount(v)
                    ElseIf v = 7 Then
                        Amount8 = __Amount(v)
                    ElseIf v = 8 Then
                        Amount9 = __Amount(v)
                    ElseIf v = 9 Then
                        Amount10 = __Amount(v)
                    End If
                Next
            End If

            ' Element v of the account list goes to ID(v+1); a Nothing or empty list leaves the ID
            ' properties as they were.
            If Not _IBans Is Nothing AndAlso _IBans.Length > 0 Then
                For v As Integer = 0 To _IBans.Length - 1
                    If v = 0 Then
                        ID1 = _IBans(v)
                    ElseIf v = 1 Then
                        ID2 = _IBans(v)
                    ElseIf v = 2 Then
                        ID3 = _IBans(v)
                    ElseIf v = 3 Then
                        ID4 = _IBans(v)
                    ElseIf v = 4 Then
                        ID5 = _IBans(v)
                    ElseIf v = 5 Then
                        ID6 = _IBans(v)
                    ElseIf v = 6 Then
                        ID7 = _IBans(v)
                    ElseIf v = 7 Then
                        ID8 = _IBans(v)
                    ElseIf v = 8 Then
                        ID9 = _IBans(v)
                    ElseIf v = 9 Then
                        ID10 = _IBans(v)
                    End If
                Next
            End If

            ' Any purchase id switches the processing code from 00 to 22, which SetSalesData sends
            ' under tag PC.
            If Not _PurchaseIDs Is Nothing AndAlso _PurchaseIDs.Length > 0 Then
                PrCode = "22"
                For v As Integer = 0 To _PurchaseIDs.Length - 1
                    If v = 0 Then
                        D1 = _PurchaseIDs(v)
                    ElseIf v = 1 Then
                        D2 = _PurchaseIDs(v)
                    ElseIf v = 2 Then
                        D3 = _PurchaseIDs(v)
                    ElseIf v = 3 Then
                        D4 = _PurchaseIDs(v)
                    ElseIf v = 4 Then
                        D5 = _PurchaseIDs(v)
                    ElseIf v = 5 Then
                        D6 = _PurchaseIDs(v)
                    ElseIf v = 6 Then
                        D7 = _PurchaseIDs(v)
                    ElseIf v = 7 Then
                        D8 = _PurchaseIDs(v)
                    ElseIf v = 8 Then
                        D9 = _PurchaseIDs(v)
                    ElseIf v = 9 Then
                        D10 = _PurchaseIDs(v)
                    End If
                Next
            End If

            ' Print lines are used only when both arrays have the same length. Pair v becomes
            ' "title=text" and is stored in one holder and one merchant property, for example pair
            ' 0 in R1Holder and R0Merchant, so both receipts carry it. Pairs past the fifth are
            ' ignored.
            If Not _PrintTitle Is Nothing AndAlso _PrintTitle.Length > 0 AndAlso _PrintTitle.Length = _PrintText.Length Then
                For v As Integer = 0 To _PrintTitle.Length - 1
                    If v = 0 Then
                        R1Holder = _PrintTitle(v) & "=" & _PrintText(v)
                        R0Merchant = _PrintTitle(v) & "=" & _PrintText(v)
                    ElseIf v = 1 Then
                        R3Holder = _PrintTitle(v) & "=" & _PrintText(v)
                        R2Merchant = _PrintTitle(v) & "=" & _PrintText(v)
                    ElseIf v = 2 Then
                        R5Holder = _PrintTitle(v) & "=" & _PrintText(v)
                        R4Merchant = _PrintTitle(v) & "=" & _PrintText(v)
                    ElseIf v = 3 Then
                        R7Holder = _PrintTitle(v) & "=" & _PrintText(v)
                        R6Merchant = _PrintTitle(v) & "=" & _PrintText(v)
                    ElseIf v = 4 Then
                        R9Holder = _PrintTitle(v) & "=" & _PrintText(v)
                        R8Merchant = _PrintTitle(v) & "=" & _PrintText(v)
                    End If
                Next
            End If

            ' Cleared before anything is sent so that flags left by an earlier call cannot
            ' suppress this call's report or end its loop early.
            ResponseRaisedForThisTrxn = False
            Ack = False
            WaitVal = False

            ' SetSalesData must run first, because GetSalesReq serializes whatever DtlsByTg holds
            ' at this moment.
            SetSalesData()

            LastReq = GetSalesReq()
            If PortType = _PortType.LAN Then
                ' Any earlier socket that is still connected is closed before a new one replaces
                ' it.
                If Not listen Is Nothing Then
                    If listen.Connected Then listen.Close()
                End If
                listen = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                listen.ReceiveBufferSize = 1000
                ' The connect is waited on for at most 4 s. On timeout, connected stays False and
                ' the check below reports code 100.
                Dim result As IAsyncResult = listen.BeginConnect(EP, Nothing, Nothing)
                connected = result.AsyncWaitHandle.WaitOne(4000, True)
            Else
                ' Open throws if the port is missing or busy; that lands in the outer handler,
                ' which reports code 100. Discarding both buffers keeps bytes left from an earlier
                ' exchange from being parsed as this reply.
                ParsianPort.Open()
                ParsianPort.DiscardInBuffer()
                ParsianPort.DiscardOutBuffer()
            End If

            If ((PortType = _PortType.Serial AndAlso ParsianPort.IsOpen) Or (PortType = _PortType.LAN AndAlso connected AndAlso listen.Connected)) Then
                If PortType = _PortType.LAN Then
                    listen.Send(LastReq, LastReq.Length, SocketFlags.None)
                    ' Replies are received into this array; its length, 1000, matches the socket's
                    ' receive buffer size.
                    bytes = New Byte(listen.ReceiveBufferSize - 1) {}
                Else
                    ParsianPort.Write(LastReq, 0, LastReq.Length)
                    ' Short pause after the serial write before polling starts.
                    Thread.Sleep(200)
                End If
                ReadData = True
                Dim sleep As Integer = 300
                ' The limit in effect is 120000 / 300 = 400 passes, so about two minutes without a
                ' usable reply ends the wait.
                Dim sleepvalue As Integer = CInt(10000 / sleep)
                sleepvalue = CInt(120000 / sleep)
                ' Keeps the approved reply between sending the confirm and receiving the
                ' terminal's next answer; it is what POSResponse finally reports on success.
                Dim SA As POS.POS.POSResponseData
                SA = New POS.POS.POSResponseData

                While ReadData
                    Try
                        Thread.Sleep(sleep)
                        Dim others As String
                        If PortType = _PortType.Serial Then
                            ' A non-empty read is followed by one more interval and a second
                            ' read, which joins a reply split across two bursts. A reply
                            ' spread wider is parsed in pieces.
                            ' Under Mono, ReadExisting with nothing waiting waits ReadTimeout and throws, so it
                            ' is read only when bytes are there, as .NET's returns "" at once.
                            others = If(ParsianPort.BytesToRead > 0, ParsianPort.ReadExisting(), "")
                            If others <> "" Then
                                Thread.Sleep(sleep)
                                Dim st1 As String = If(ParsianPort.BytesToRead > 0, ParsianPort.ReadExisting(), "")
                                If st1 <> "" Then
                                    others = others & st1
                                End If
                            End If
                        End If

                        ' A port that closed or a socket that dropped during the wait ends the
                        ' transaction with code 100.
                        If ((PortType = _PortType.Serial AndAlso (ParsianPort.IsOpen = False)) Or (PortType = _PortType.LAN AndAlso listen.Connected = False)) Then
                            ReadData = False

                            Dim NotAcceptableResp As New POS.POS.POSResponseData
                            NotAcceptableResp.ResponseCode = 100
                            NotAcceptableResp.ResponseFa = "پورت فعال نیست"
                            NotAcceptableResp.ResponseEn = "PORT IS NOT ACTIVE"
                            NotAcceptableResp.Amount = CInt(__Amount.Sum)

                            If Not ResponseRaisedForThisTrxn Then
                                RaiseEvent POSResponse(NotAcceptableResp)
                                ResponseRaisedForThisTrxn = True
                            End If
                            Exit While
                        End If

                        ' Only passes with new data go on to parsing; for LAN, Available counts
                        ' the bytes waiting in the socket.
                        If ((PortType = _PortType.Serial AndAlso others.Length > 0) Or (PortType = _PortType.LAN AndAlso listen.Available <> 0)) Then
                            If PortType = _PortType.LAN Then
                                ' Receive may fill only part of the array; clearing it first
                                ' leaves the rest as zeros rather than bytes of an earlier reply.
                                Array.Clear(bytes, 0, bytes.Length)
                                listen.Receive(bytes, bytes.Length, SocketFlags.None)
                            Else
                                ' The serial text is turned back into bytes so both transports
                                ' share the decoding below; ASCII decoding turns any byte above
                                ' 127 into '?'.
                                bytes = Encoding.UTF8.GetBytes(others)
                            End If
                            Dim responseText As String = Encoding.ASCII.GetString(bytes, 0, bytes.Length)

                            ' Scans back from the end to collect the trailing run of character 255
                            ' filler, then removes every occurrence of that run from the text.
                            Dim fillChars As String = ""
                            For k As Integer = responseText.Length - 1 To 0 Step -1
                                If responseText.Chars(k) = ChrW(255) Then
                                    fillChars &= ChrW(255)
                                Else
                                    If fillChars <> "" Then responseText = responseText.Replace(fillChars, "")
                                    Exit For
                                End If
                            Next

                            ' A reply that is too short, or has a non-numeric code at positions
                            ' 14-15, throws here and is handled by the catch below.
                            Dim PosResponse As POS.POS.POSResponseData = GetParsedResp(responseText)
                            ' Ack being True here means an approved reply was already answered, so
                            ' this reply is the terminal's answer to the confirm. Its content is
                            ' not checked: the stored approved data is reported with code 0 and
                            ' the loop ends.
                            If Ack Then
                                waitCount = 0
                                SA.ResponseCode = 0
                                If Not ResponseRaisedForThisTrxn Then
                                    RaiseEvent POSResponse(SA)
                                    ResponseRaisedForThisTrxn = True
                                End If
                                SA = New POS.POS.POSResponseData
                                Exit While
                            ElseIf PosResponse.ResponseCode = -1 Then
                                waitCount = 0
                            Else
                                waitCount = 0

                                Dim success As Boolean = True
                                ' Approved with verification on: the caller gets POSWaitforAck,
                                ' and then Ack is polled every 200 ms. The counter is checked
                                ' after each sleep, so the wait gives up after 202 sleeps, about
                                ' 40 s. A timeout or any non-Nothing Ack_Result marks the sale as
                                ' failed.
                                If PosResponse.ResponseCode = 0 AndAlso NewVerification Then
                                    Ack = False
                                    Ack_Result = Nothing
                                    Dim w As Integer = 0
                                    Dim max As Integer = 200
                                    RaiseEvent POSWaitforAck(PosResponse)
                                    While Not Ack
                                        Thread.Sleep(200)
                                        If w > max Then Exit While
                                        w += 1
                                    End While
                                    If w > max OrElse Ack_Result IsNot Nothing Then
                                        success = False
                                    End If
                                ElseIf Not NewVerification Then
                                    Ack = True
                                End If

                                Try
                                    ' Time and Date are forced to exactly four characters. A
                                    ' shorter numeric value is zero-padded, so 930 becomes 0930,
                                    ' and a longer one keeps its first four characters, so 093015
                                    ' becomes 0930. A short non-numeric value throws and sends the
                                    ' flow to the reverse path in the catch.
                                    If PosResponse.Time IsNot Nothing AndAlso PosResponse.Time.Length < 4 Then
                                        Dim t_Time As Integer = CInt(PosResponse.Time)
                                        PosResponse.Time = t_Time.ToString("0000")
                                    ElseIf PosResponse.Time IsNot Nothing AndAlso PosResponse.Time.Length > 4 Then
                                        PosResponse.Time = PosResponse.Time.Substring(0, 4)
                                    End If

                                    If PosResponse.Date IsNot Nothing AndAlso PosResponse.Date.Length < 4 Then
                                        Dim t_Date As Integer = CInt(PosResponse.Date)
                                        PosResponse.Date = t_Date.ToString("0000")
                                    ElseIf PosResponse.Date IsNot Nothing AndAlso PosResponse.Date.Length > 4 Then
                                        PosResponse.Date = PosResponse.Date.Substring(0, 4)
                                    End If


                                    ' Confirm and reverse differ only in the tag map; both are
                                    ' serialized by GetConfirmReq, which adds no four-digit length
                                    ' prefix.
                                    If success Then
                                        MakeConfirmDtls()
                                        LastReq = GetConfirmReq()
                                    Else
                                        MakeReverseDtls()
                                        LastReq = GetConfirmReq()
                                    End If
                                Catch ex As Exception
                                    ' Any failure while normalizing also reverses the sale and
                                    ' marks it failed.
                                    MakeReverseDtls()
                                    LastReq = GetConfirmReq()
                                    success = False
                                    ex.Source = "Error in result."
                                    ErrorLogger.LogException(ex, False)
                                End Try


                                ' Code 98 gets no confirm or reverse frame. bytesSent starts at
                                ' the full length, so on the serial side, and on LAN when nothing
                                ' is sent, the length check below passes; only a short TCP send
                                ' can fail it.
                                Dim bytesSent As Integer = LastReq.Length
                                If PortType = _PortType.LAN Then
                                    If PosResponse.ResponseCode <> 98 Then
                                        bytesSent = listen.Send(LastReq, LastReq.Length, SocketFlags.None)
                                    End If
                                Else

                                    If PosResponse.ResponseCode <> 98 Then
                                        ParsianPort.Write(LastReq, 0, LastReq.Length)
                                    End If
                                    bytesSent = LastReq.Length

                                End If


                                ' An approved reply restarts the 400-pass wait for the terminal's
                                ' answer to the confirm, sets WaitVal so timeouts resend, and
                                ' keeps the reply in SA for the final report.
                                If PosResponse.ResponseCode = 0 Then
                                    If bytesSent = LastReq.Length Then
                                        sleepvalue = CInt(120000 / sleep)
                                        WaitVal = True


                                        SA = PosResponse

                                        ' After the reverse frame above was sent, a refused or
                                        ' unacknowledged sale is reported as code 107. The report
                                        ' carries the reply's RRN and Ack_Result's text, or fixed
                                        ' texts when Ack_Result is empty.
                                        If NewVerification AndAlso Not success Then
                                            Dim Exx As New Exception(If(Ack_Result IsNot Nothing, Ack_Result, ""))
                                            Exx.Source = "Ack / Application Verification Error"
                                            ErrorLogger.LogException(Exx, False)

                                            Dim VoidResponse As New POS.POS.POSResponseData
                                            VoidResponse.ResponseCode = 107
                                            VoidResponse.RRN = PosResponse.RRN
                                            VoidResponse.ResponseFa = If(Ack_Result Is Nothing OrElse Ack_Result = "", "خطا در تسویه", Ack_Result)
                                            VoidResponse.ResponseEn = If(Ack_Result Is Nothing OrElse Ack_Result = "", "THERE IS A SETTELMENT ERROR.", Ack_Result)
                                            VoidResponse.Amount = CInt(__Amount.Sum)

                                            If Not ResponseRaisedForThisTrxn Then
                                                RaiseEvent POSResponse(VoidResponse)
                                                ResponseRaisedForThisTrxn = True
                                            End If

                                            Exit While
                                        End If
                                    Else
                                        ' Reached only when a TCP send wrote fewer bytes than the
                                        ' frame; reported as code 109.
                                        Dim NotAcceptableResp As New POS.POS.POSResponseData
                                        NotAcceptableResp.ResponseCode = 109
                                        NotAcceptableResp.ResponseFa = "عدم بقا"
                                        NotAcceptableResp.ResponseEn = "ASM"

                                        Try
                                            Throw New Exception("Transaction Sent and Length NOT all transmitted.")
                                        Catch ex As Exception
                                            ex.Source = "A056"

                                            ErrorLogger.LogException(ex, False)
                                        End Try

                                        If Not ResponseRaisedForThisTrxn Then
                                            RaiseEvent POSResponse(NotAcceptableResp)
                                            ResponseRaisedForThisTrxn = True
                                        End If
                                        Exit While

                                    End If

                                Else
                                    ' Any other code is the terminal's final answer and is
                                    ' reported as parsed; every code except 98 is also logged.
                                    Try
                                        If PosResponse.ResponseCode <> 98 Then
                                            Throw New Exception("Error occured from SamanPOS and Diag Code: " & PosResponse.ResponseCode.ToString)
                                        End If
                                    Catch ex As Exception
                                        ErrorLogger.LogException(ex, False)
                                    End Try

                                    SA = New POS.POS.POSResponseData
                                    If Not ResponseRaisedForThisTrxn Then
                                        RaiseEvent POSResponse(PosResponse)
                                        ResponseRaisedForThisTrxn = True
                                    End If
                                    Exit While
                                End If
                            End If

                        End If
                        ' Counts passes. Every branch above that handled a reply first reset it to
                        ' 0, so only consecutive passes without a usable reply reach the limit.
                        waitCount += 1
                        If waitCount > sleepvalue Then
                            Dim NotAcceptableResp As POS.POS.POSResponseData
                            Try
                                Throw New Exception(If(WaitVal, "تنها پاسخ دریافت نشد", "هیچ پاسخی دریافت نشد") & vbCrLf & " Waiting ... " & CStr(waitCount) & " more than " & CStr(sleepvalue) & vbCrLf & " PrintRequest: " & CStr(print_request))
                            Catch ex As Exception
                                ex.Source = "A056"

                                ErrorLogger.LogException(ex, False)
                            End Try

                            ' After an approved reply, the last frame is resent up to two times,
                            ' each time restarting the count, before giving up with code 108.
                            ' Before any approved reply, the timeout reports code 100 at once.
                            If WaitVal Then
                                If print_request < 2 Then
                                    print_request += 1
                                    waitCount = 0
                                    If PortType = _PortType.LAN Then
                                        listen.Send(LastReq, LastReq.Length, SocketFlags.None)
                                    Else
                                        ParsianPort.Write(LastReq, 0, LastReq.Length)
                                    End If
                                    Continue While
                                End If
                            End If

                            NotAcceptableResp = New POS.POS.POSResponseData
                            If WaitVal Then
                                NotAcceptableResp.ResponseCode = 108
                            Else
                                NotAcceptableResp.ResponseCode = 100
                            End If

                            NotAcceptableResp.ResponseFa = "اشکال در برقراری ارتباط با پایانه فروش"
                            NotAcceptableResp.ResponseEn = "FATAL ERROR COMMUNICATING WITH POS TERMINAL."
                            NotAcceptableResp.Amount = CInt(__Amount.Sum)

                            If Not ResponseRaisedForThisTrxn Then
                                RaiseEvent POSResponse(NotAcceptableResp)
                                ResponseRaisedForThisTrxn = True
                            End If
                            Exit While
                        End If
                    Catch ex As Exception
                        ' The two messages are compared as literal texts. The first ends the loop
                        ' with neither a log entry nor a report; the second is not logged but is
                        ' still reported as code 100. Any other exception is both logged and
                        ' reported.
                        ReadData = False
                        If Not ex.Message = "Data is present at the port." Then
                            If Not ex.Message = "The read cycle is already in progress." Then
                                ex.Source = "A059"

                                ErrorLogger.LogException(ex, False)
                            End If
                            Dim NotAcceptableResp As New POS.POS.POSResponseData
                            NotAcceptableResp.ResponseCode = 100
                            NotAcceptableResp.ResponseFa = "پورت فعال نیست"
                            NotAcceptableResp.ResponseEn = "PORT IS NOT ACTIVE"
                            NotAcceptableResp.Amount = CInt(__Amount.Sum)

                            If Not ResponseRaisedForThisTrxn Then
                                RaiseEvent POSResponse(NotAcceptableResp)
                                ResponseRaisedForThisTrxn = True
                            End If
                            Exit While
                        End If
                    End Try
                End While

            Else
                ' The port did not open, or the TCP connect did not complete within 4 s.
                Dim NotAcceptableResp As New POS.POS.POSResponseData
                NotAcceptableResp.ResponseCode = 100
                NotAcceptableResp.ResponseFa = "ارتباط با پایانه فروش برقرار نشد"
                NotAcceptableResp.ResponseEn = "COMMUNICATION WITH POS TERMINAL FAILED."
                NotAcceptableResp.Amount = CInt(__Amount.Sum)

                If Not ResponseRaisedForThisTrxn Then
                    RaiseEvent POSResponse(NotAcceptableResp)
                    ResponseRaisedForThisTrxn = True
                End If
            End If
        Catch ex As Exception
            ' Failures outside the polling loop, such as opening the port, end up here and are
            ' reported as code 100.
            ex.Source = "بروز اشکال عدیده"

            ErrorLogger.LogException(ex, False)

            Dim NotAcceptableResp As New POS.POS.POSResponseData
            NotAcceptableResp.ResponseCode = 100
            NotAcceptableResp.ResponseFa = "بروز اشکال عدیده"
            NotAcceptableResp.ResponseEn = ""
            NotAcceptableResp.Amount = CInt(__Amount.Sum)

            If Not ResponseRaisedForThisTrxn Then
                RaiseEvent POSResponse(NotAcceptableResp)
                ResponseRaisedForThisTrxn = True
            End If
        End Try

        ' Runs after the outcome is settled: the exit frame is sent while the transport is still
        ' open, then the transport is closed. The send result is not checked.
        Dim disposeResult As Object = Port_Dispose()
        PortClose()
    End Sub

    Private Sub ParsePrintRawResp(ByVal Request As String)
        ' Exceptions from the inner parse call are swallowed, and the method returns early when
        ' Responded is True.
        Try
            Dim editedStr As String = String.Empty
            Try
                editedStr = RespObj.GetParsedResp(Request)
            Catch ex As Exception
            End Try
            If Responded Then Exit Sub
            Dim GuessStrArr() As Char = {ChrW(61)}
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


    ''' <summary>
    ''' Clears the polling loop flag, waits 500 ms, and sends the exit frame built from
    ''' MakeEXITdtls. It returns True when the whole frame went out on TCP or after a serial write,
    ''' and False on a short send or any exception, such as an unconnected socket or a closed port.
    ''' The Boolean is returned as Object.
    ''' </summary>
    Public Function Port_Dispose()
        Try
            ReadData = False
            Thread.Sleep(500)

            MakeEXITdtls()
            LastReq = GetConfirmReq()
            If PortType = _PortType.LAN Then
                Dim bytesSent As Integer = listen.Send(LastReq, LastReq.Length, SocketFlags.None)
                If bytesSent = LastReq.Length Then
                    Return True
                Else
                    Return False
                End If
            Else
                ParsianPort.Write(LastReq, 0, LastReq.Length)
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes and disposes the transport chosen by PortType; errors are logged, not thrown. A LAN
    ''' instance gets a new socket on its next PayAmount.
    ''' </summary>
    Public Sub PortClose()
        Try
            If PortType = _PortType.LAN Then
                listen.Close()
                listen.Dispose()
            Else
                ParsianPort.Close()
                ParsianPort.Dispose()
            End If
        Catch ex As Exception
            ex.Source = "A061"

            ErrorLogger.LogException(ex, False)
        End Try
    End Sub

    Private Sub SetTextRaw(ByVal text As String)

    End Sub

    Private Sub SetTextRespParsed(ByVal text As String)

    End Sub

    ''' <summary>
    ''' Builds the sales frame. Each non-empty map entry becomes its key left-padded to two
    ''' characters, a three-digit length and the value: PC=00 gives PC00200 and TA=70000 gives
    ''' TA00570000. PadLeft never shortens, so three-letter keys such as D10 stay three characters,
    ''' and values of 1000 characters or more get a four-digit length.
    ''' </summary>
    Private Function GetSalesReq() As Byte()

        Dim requestFields As String = ""

        For Each t_Kvp As KeyValuePair(Of String, String) In DtlsByTg
            If Not String.IsNullOrEmpty(t_Kvp.Value) Then
                requestFields = requestFields & t_Kvp.Key.PadLeft(2, " ") & CStr(t_Kvp.Value.Length).PadLeft(3, "0") & t_Kvp.Value
            End If
        Next

        ' Each settlement line of the form n=amount becomes an SE field whose value nests an SN
        ' field for n and an SV field for the amount.
        If Not String.IsNullOrEmpty(Settel) Then
            Settel = Settel.Replace(vbLf, "!")
            For Each tt In Settel.Split(vbLf)
                Dim t As String = ""
                Dim d As String() = tt.Split("=")
                If d.Length = 2 Then
                    t = t & "SN".PadLeft(2, " ") & d(0).Length.ToString.PadLeft(3, "0") & d(0)
                    t = t & "SV".PadLeft(2, " ") & d(1).Length.ToString.PadLeft(3, "0") & d(1)
                    requestFields = requestFields & "SE".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                End If
            Next
        End If

        ' Each key=value line becomes a KE field and an identical K0 field, both nesting KK and
        ' KV. For a=b, the nested text is KK001aKV001b, 12 characters, so it is written after
        ' KE012 and again after K0012.
        If Not String.IsNullOrEmpty(KeyValue) Then
            KeyValue = KeyValue.Replace(vbLf, "!")
            For Each tt In KeyValue.Split(vbLf)
                Dim t As String = ""
                Dim d As String() = tt.Split("=")
                If d.Length = 2 Then
                    t = t & "KK".PadLeft(2, " ") & d(0).Length.ToString.PadLeft(3, "0") & d(0)
                    t = t & "KV".PadLeft(2, " ") & d(1).Length.ToString.PadLeft(3, "0") & d(1)
                    requestFields = requestFields & "KE".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                    requestFields = requestFields & "K0".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                End If
            Next
        End If

        ' The fields are wrapped as RP28&TG, a three-digit field length and the fields, and the
        ' whole is prefixed with its own four-digit length. With only PC=00, TA=70000, CC=IRR and
        ' TG=0 set, the fields are 31 characters and the inner text 41, so the sent frame starts
        ' 0041RP28&TG031.
        requestFields = "RP28&TG" & requestFields.Length.ToString.PadLeft(3, "0") & requestFields
        Request = requestFields

        ' ISO-8859-1 gives one byte per character, so the lengths above equal byte counts;
        ' characters outside that set are sent as '?'.
        Dim data As Byte() = Encoding.GetEncoding("iso-8859-1").GetBytes(requestFields.Length.ToString.PadLeft(4, "0") & requestFields)
        Console.WriteLine("Sales Req => " & requestFields)
        Return data
    End Function

    ''' <summary>
    ''' Same frame as GetSalesReq, except that each key=value line is repeated under KB instead of
    ''' K0 and the console label reads Confirm Req.
    ''' </summary>
    Private Function GetSalesRequest() As Byte()

        Dim requestFields As String = ""

        For Each t_Kvp As KeyValuePair(Of String, String) In DtlsByTg
            If Not String.IsNullOrEmpty(t_Kvp.Value) Then
                requestFields = requestFields & t_Kvp.Key.PadLeft(2, " ") & CStr(t_Kvp.Value.Length).PadLeft(3, "0") & t_Kvp.Value
            End If
        Next

        If Not String.IsNullOrEmpty(Settel) Then
            Settel = Settel.Replace(vbLf, "!")
            For Each tt In Settel.Split(vbLf)
                Dim t As String = ""
                Dim d As String() = tt.Split("=")
                If d.Length = 2 Then
                    t = t & "SN".PadLeft(2, " ") & d(0).Length.ToString.PadLeft(3, "0") & d(0)
                    t = t & "SV".PadLeft(2, " ") & d(1).Length.ToString.PadLeft(3, "0") & d(1)
                    requestFields = requestFields & "SE".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                End If
            Next
        End If

        If Not String.IsNullOrEmpty(KeyValue) Then
            KeyValue = KeyValue.Replace(vbLf, "!")
            For Each tt In KeyValue.Split(vbLf)
                Dim t As String = ""
                Dim d As String() = tt.Split("=")
                If d.Length = 2 Then
                    t = t & "KK".PadLeft(2, " ") & d(0).Length.ToString.PadLeft(3, "0") & d(0)
                    t = t & "KV".PadLeft(2, " ") & d(1).Length.ToString.PadLeft(3, "0") & d(1)
                    requestFields = requestFields & "KE".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                    requestFields = requestFields & "KB".PadLeft(2, " ") & t.Length.ToString.PadLeft(3, "0") & t
                End If
            Next
        End If

        requestFields = "RP28&TG" & requestFields.Length.ToString.PadLeft(3, "0") & requestFields
        Request = requestFields
        Dim data As Byte() = Encoding.GetEncoding("iso-8859-1").GetBytes(requestFields.Length.ToString.PadLeft(4, "0") & requestFields)
        Console.WriteLine("Confirm Req => " & requestFields)
        Return data
    End Function


    ''' <summary>
    ''' Serializes DtlsByTg the same way as the sales frame, but with no four-digit length prefix,
    ''' and leaves only the bare fields in Request. After MakeReverseDtls the two entries give
    ''' RP0010 and TG0010, 12 characters in all, so the header reads RP28&amp;TG012.
    ''' </summary>
    Private Function GetConfirmReq() As Byte()

        Dim requestFields As String = ""

        For Each t_Kvp As KeyValuePair(Of String, String) In DtlsByTg
            If Not String.IsNullOrEmpty(t_Kvp.Value) Then
                requestFields = requestFields & t_Kvp.Key.PadLeft(2, " ") & CStr(t_Kvp.Value.Length).PadLeft(3, "0") & t_Kvp.Value
            End If
        Next

        Dim data As Byte() = Encoding.GetEncoding("iso-8859-1").GetBytes("RP28&TG" & requestFields.Length.ToString.PadLeft(3, "0") & requestFields)
        Console.WriteLine("Confirm Req => " & "RP28&TG" & requestFields.Length.ToString.PadLeft(3, "0") & requestFields)

        Request = requestFields

        Return data
    End Function


    ''' <summary>
    ''' Reverse frame: entries RP=0 and TG=0. Each Make method clears the map first because
    ''' Dictionary.Add throws ArgumentException for a key already present.
    ''' </summary>
    Private Sub MakeReverseDtls()
        DtlsByTg.Clear()
        DtlsByTg.Add("RP", "0")
        DtlsByTg.Add("TG", "0")
    End Sub

    ''' <summary>
    ''' Rebuilds the map for a sale from the properties set by PayAmount. The serializer later skips
    ''' empty or Nothing values, so only the filled receipt lines, shares, ids and purchase ids are
    ''' sent, and TL, added empty, never appears.
    ''' </summary>
    Private Sub SetSalesData()
        DtlsByTg.Clear()
        DtlsByTg.Add("PC", PrCode)
        DtlsByTg.Add("TA", Amount)
        DtlsByTg.Add("CC", Currency)
        DtlsByTg.Add("D1", R1Holder)
        DtlsByTg.Add("D2", R2Merchant)
        DtlsByTg.Add("D3", R3Holder)
        DtlsByTg.Add("D4", R4Merchant)
        DtlsByTg.Add("D5", R5Holder)
        DtlsByTg.Add("D6", R6Merchant)
        DtlsByTg.Add("D7", R7Holder)
        DtlsByTg.Add("D8", R8Merchant)
        DtlsByTg.Add("D9", R9Holder)
        DtlsByTg.Add("D0", R0Merchant)
        DtlsByTg.Add("D10", T1Holder)
        DtlsByTg.Add("D11", T2Merchant)
        DtlsByTg.Add("D20", Service)
        DtlsByTg.Add("D21", ServiceGroup)
        DtlsByTg.Add("TL", "")
        DtlsByTg.Add("TP", Amount1)
        DtlsByTg.Add("PI", ID1)
        DtlsByTg.Add("PL", D1)
        DtlsByTg.Add("TQ", Amount2)
        DtlsByTg.Add("QI", ID2)
        DtlsByTg.Add("QL", D2)
        DtlsByTg.Add("TR", Amount3)
        DtlsByTg.Add("RI", ID3)
        DtlsByTg.Add("RL", D3)
        DtlsByTg.Add("TS", Amount4)
        DtlsByTg.Add("SI", ID4)
        DtlsByTg.Add("SL", D4)
        DtlsByTg.Add("TT", Amount5)
        DtlsByTg.Add("TI", ID5)
        DtlsByTg.Add("UL", D5)
        DtlsByTg.Add("TU", Amount6)
        DtlsByTg.Add("UI", ID6)
        DtlsByTg.Add("VL", D6)
        DtlsByTg.Add("TV", Amount7)
        DtlsByTg.Add("VI", ID7)
        DtlsByTg.Add("WL", D7)
        DtlsByTg.Add("TW", Amount8)
        DtlsByTg.Add("WI", ID8)
        DtlsByTg.Add("XL", D8)
        DtlsByTg.Add("TX", Amount9)
        DtlsByTg.Add("XI", ID9)
        DtlsByTg.Add("YL", D9)
        DtlsByTg.Add("TY", Amount10)
        DtlsByTg.Add("YI", ID10)
        DtlsByTg.Add("ZL", D10)
        DtlsByTg.Add("TG", "0")
    End Sub

    ''' <summary>
    ''' Exit frame sent by Port_Dispose: V1=0 and TG=0.
    ''' </summary>
    Private Sub MakeEXITdtls()
        DtlsByTg.Clear()
        DtlsByTg.Add("V1", "0")
        DtlsByTg.Add("TG", "0")
    End Sub

    ''' <summary>
    ''' Confirm frame: the empty key is padded to two spaces, so it serializes as two spaces, 001
    ''' and 0, followed by TG0010.
    ''' </summary>
    Private Sub MakeConfirmDtls()
        DtlsByTg.Clear()
        DtlsByTg.Add("", "0")
        DtlsByTg.Add("TG", "0")
    End Sub

    ''' <summary>
    ''' Fills a response record from a raw reply; a Nothing reply returns a new record with nothing
    ''' set. The code comes from fixed positions and the other values from tagged fields; the amount
    ''' is kept only when numeric. A date-time value containing '-' is split into Date before the
    ''' first dash and Time after it; without a dash, both stay unset.
    ''' </summary>
    Public Function GetParsedResp(ByVal response As String) As POS.POS.POSResponseData
        Dim theParsed As New POS.POS.POSResponseData
        If Not response Is Nothing Then
            theParsed.ResponseCode = CInt(GetTrxnResp(response))
            theParsed.TraceNumber = GetTraceNo(response)
            theParsed.CardNumber = GetPANID(response)
            theParsed.TerminalID = GetTerminalID(response)
            Dim Am As String = GetAmount(response)
            If IsNumeric(Am) Then
                theParsed.AffectedAmount = CInt(Am)
            End If
            theParsed.RRN = GetTrxnRRN(response)
            theParsed.DateAndTime = GetTrxnDateTime(response)

            If theParsed.DateAndTime.Split("-").Length > 1 Then
                theParsed.Date = theParsed.DateAndTime.Split("-")(0)
                theParsed.Time = theParsed.DateAndTime.Split("-")(1)
            End If

            theParsed.SNumber = GetTrxnSerial(response)
        End If

        Return theParsed
    End Function

    ''' <summary>
    ''' The reply code is the two characters at positions 14 and 15, counted from 0; a reply shorter
    ''' than 16 characters throws ArgumentOutOfRangeException.
    ''' </summary>
    Public Function GetTrxnResp(ByVal RawResponse As String) As String
        Return RawResponse.Substring(14, 2)
    End Function

    ''' <summary>
    ''' A tagged field is read from the tag's first occurrence: a three-digit length follows the
    ''' tag, then that many characters. In ...TN006123456..., the result is 123456. A tag found at
    ''' position 0, or not at all, yields an empty string, because the label added first is removed
    ''' again by Replace.
    ''' </summary>
    Public Function GetTraceNo(ByVal RawResponse As String) As String
        Dim ss As String = "TraceNumber = "
        If RawResponse.IndexOf("TN") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("TN") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("TN") + 2, 3)))
        End If
        Return ss.Replace("TraceNumber = ", "")
    End Function
    ''' <summary>
    ''' Same tag layout as GetTraceNo, for tag DS.
    ''' </summary>
    Public Function GetDiscount(ByVal RawResponse As String) As String
        Dim ss As String = "Discount = "
        If RawResponse.IndexOf("DS") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("DS") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("DS") + 2, 3)))
        End If
        Return ss.Replace("Discount = ", "")
    End Function

    ''' <summary>
    ''' Same tag layout, for tag PD.
    ''' </summary>
    Public Function GetPANID(ByVal RawResponse As String) As String
        Dim ss As String = "CardNumber = "
        If RawResponse.IndexOf("PD") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("PD") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("PD") + 2, 3)))
        End If
        Return ss.Replace("CardNumber = ", "")
    End Function

    ''' <summary>
    ''' Same tag layout, for tag OP.
    ''' </summary>
    Public Function GetTerminalID(ByVal RawResponse As String) As String
        Dim ss As String = "TerminalID = "
        If RawResponse.IndexOf("OP") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("OP") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("OP") + 2, 3)))
        End If
        Return ss.Replace("TerminalID = ", "")
    End Function

    ''' <summary>
    ''' Same tag layout, for tag TA; GetParsedResp converts the result only when it is numeric.
    ''' </summary>
    Public Function GetAmount(ByVal RawResponse As String) As String
        Dim ss As String = "Amount = "
        If RawResponse.IndexOf("TA") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("TA") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("TA") + 2, 3)))
        End If
        Return ss.Replace("Amount = ", "")
    End Function
    ''' <summary>
    ''' Same tag layout, for tag XS.
    ''' </summary>
    Public Function GetTrxnSerial(ByVal RawResponse As String) As String
        Dim ss As String = "SerialNumber = "
        If RawResponse.IndexOf("XS") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("XS") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("XS") + 2, 3)))
        End If
        Return ss.Replace("SerialNumber = ", "")
    End Function
    ''' <summary>
    ''' Same tag layout, for tag HA.
    ''' </summary>
    Public Function GetTrxnRRN(ByVal RawResponse As String) As String
        Dim ss As String = "RRN = "
        If RawResponse.IndexOf("HA") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("HA") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("HA") + 2, 3)))
        End If
        Return ss.Replace("RRN = ", "")
    End Function

    ''' <summary>
    ''' Same tag layout, for tag XD; GetParsedResp splits this value on '-' into date and time.
    ''' </summary>
    Public Function GetTrxnDateTime(ByVal RawResponse As String) As String
        Dim ss As String = "DATETIME = "
        If RawResponse.IndexOf("XD") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("XD") + 5, Convert.ToInt32(RawResponse.Substring(RawResponse.IndexOf("XD") + 2, 3)))
        End If
        Return ss.Replace("DATETIME = ", "")
    End Function

    ''' <summary>
    ''' Ignores the XD length and takes the first 10 characters of the value.
    ''' </summary>
    Public Function GetTrxnDate(ByVal RawResponse As String) As String
        Dim ss As String = "DATETIME = "
        If RawResponse.IndexOf("XD") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("XD") + 5, 10)
        End If
        Return ss.Replace("DATETIME = ", "")
    End Function

    ''' <summary>
    ''' Skips the XD length, the 10 date characters and one separator, then takes 8 characters.
    ''' </summary>
    Public Function GetTrxnTime(ByVal RawResponse As String) As String
        Dim ss As String = "DATETIME = "
        If RawResponse.IndexOf("XD") > 0 Then
            ss &= RawResponse.Substring(RawResponse.IndexOf("XD") + 5 + 10 + 1, 8)
        End If
        Return ss.Replace("DATETIME = ", "")
    End Function

End Class
