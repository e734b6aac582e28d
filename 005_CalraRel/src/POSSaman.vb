Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports CalraRel.Runtime
''' <summary>
''' Drives a card payment terminal over either a serial port or a TCP socket, depending on which
''' constructor was used. Each request method builds its frame as a hex string, converts it to bytes
''' with GetBytes, and overwrites the last eight bytes with the DES MAC from CalculateMAC before
''' sending. It then polls every 300 ms and passes the received bytes through ByteHex and
''' ParseResponse. Replies are acknowledged with frames that reuse bankMacText as a tail whose bytes
''' only set the length. A request's single result leaves through the POSResponse event, guarded by
''' AllRespComing, and each request then calls Port_Dispose and PortClose in that order.
''' </summary>
Public Class POSSaman

    ''' <summary>
    ''' Declared WithEvents so that SamanPort_ErrorReceived is attached to it. Only the serial
    ''' constructor creates it; in a LAN instance it stays Nothing, which is why every use of it is
    ''' first guarded by a ThePortType test.
    ''' </summary>
    Private WithEvents SamanPort As SerialPort
    ''' <summary>
    ''' Fixed by the constructor. Each send, receive and close step branches on this value instead
    ''' of checking which connection object exists.
    ''' </summary>
    Private ThePortType As _PortType

    ''' <summary>
    ''' Set by both constructors. Inside the polling branch of each request method, a local variable
    ''' with the same name hides this field, so the loops never touch it.
    ''' </summary>
    Private theSamanData As CalraRel.POS.POS.POSResponseData
    ''' <summary>
    ''' Read only by A_CallHosrtsTimeout, where a non-empty value ends its wait early.
    ''' </summary>
    Private FaString As String = ""
    ''' <summary>
    ''' Response-code lookup table built by the constructors from the three arrays below.
    ''' ParseResponse searches it by Code to fill ResponseFa and ResponseEn.
    ''' </summary>
    Private Rows As List(Of ResponseMessage)
    Private AllresponseRow As List(Of PrintLine) = New List(Of PrintLine)

    Public NowDate As Integer
    Public NowTime As Integer
    ''' <summary>
    ''' The codes are paired by index with ResponseRowsCodeFA and ResponseRowsCodeEN. Both this
    ''' array and the Persian array have 44 entries, and the constructor reads the Persian entry for
    ''' every index without a length check. Adding a code here therefore needs a matching Persian
    ''' entry at the same position, or construction throws IndexOutOfRangeException.
    ''' </summary>
    Dim ResponseRows As Integer() = New Integer() {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 12,
                                                   13, 79, 14, 20, 26,
                                                   35, 27, 28, 30, 33, 34, 63, 43, 38, 51, 55, 57, 58, 61,
                                                   68, 69, 75, 78, 80,
                                                   84, 91, 92, 96, 97,
                                                    98, 99, 105}
    ''' <summary>
    ''' Persian texts, one per code in ResponseRows, kept in the same order. Some neighbouring codes
    ''' share a text because the same StringPool index appears more than once.
    ''' </summary>
    Dim ResponseRowsCodeFA As String() = New String() {StringPool.GetString(11142), StringPool.GetString(14376), StringPool.GetString(14403), StringPool.GetString(14498),
                                                       StringPool.GetString(14539), StringPool.GetString(14570), StringPool.GetString(14597), StringPool.GetString(14640), StringPool.GetString(14689), StringPool.GetString(960),
                                                       StringPool.GetString(14720), StringPool.GetString(904), StringPool.GetString(14743), StringPool.GetString(14743),
                                                       StringPool.GetString(14768), StringPool.GetString(14799), StringPool.GetString(14824),
                                                       StringPool.GetString(14851), StringPool.GetString(14900), StringPool.GetString(14955), StringPool.GetString(14984),
                                                       StringPool.GetString(11279), StringPool.GetString(15023), StringPool.GetString(15023), StringPool.GetString(15023),
                                                       StringPool.GetString(15048), StringPool.GetString(11238), StringPool.GetString(15133),
                                                       StringPool.GetString(15176), StringPool.GetString(15281), StringPool.GetString(15400), StringPool.GetString(15469),
                                                       StringPool.GetString(15528), StringPool.GetString(15528),
                                                       StringPool.GetString(15611),
                                                       StringPool.GetString(15652), StringPool.GetString(15652), StringPool.GetString(15652),
                                                       StringPool.GetString(15717), StringPool.GetString(2921),
                                                       StringPool.GetString(15742), StringPool.GetString(15779), StringPool.GetString(15822),
                                                       StringPool.GetString(15905)}

    ''' <summary>
    ''' English texts, indexed like ResponseRows but only 22 entries long. Codes from index 22
    ''' onward, for example 68 at index 31, get no English text, and their EnglishText stays
    ''' Nothing.
    ''' </summary>
    Dim ResponseRowsCodeEN As String() = New String() {StringPool.GetString(1078), StringPool.GetString(15922), StringPool.GetString(15997), StringPool.GetString(16050),
                                                       StringPool.GetString(11632), StringPool.GetString(11632), StringPool.GetString(16095), StringPool.GetString(16132), StringPool.GetString(11673), StringPool.GetString(11774),
                                                       StringPool.GetString(16171), StringPool.GetString(16200), StringPool.GetString(11852), StringPool.GetString(16281),
                                                       StringPool.GetString(15922), StringPool.GetString(11915), StringPool.GetString(11712),
                                                       StringPool.GetString(16320), StringPool.GetString(16345), StringPool.GetString(16390), StringPool.GetString(16435),
                                                       StringPool.GetString(16476)}

    ''' <summary>
    ''' Hex text of the most recent request MAC (16 hex characters, 8 bytes), set by each request
    ''' method. Acknowledgement frames and Port_Dispose append it so the byte array has room for a
    ''' MAC. Those eight bytes are then overwritten, so only its length matters there.
    ''' </summary>
    Private bankMacText As String
    ' Placeholder: the terminal's MAC key
    Private MacKey As Byte() = New Byte() {&H11, &H22, &H33, &H44, &H55, &H66, &H77, &H88}
    ''' <summary>
    ''' Only set by the LAN constructor. Each request method connects a fresh socket to this
    ''' endpoint.
    ''' </summary>
    Private EP As System.Net.EndPoint
    ''' <summary>
    ''' Replaced at the start of each LAN request; PortClose closes and disposes it.
    ''' </summary>
    Private mmtSocket As Socket
    ''' <summary>
    ''' Cleared at the start of each request and set right after the first POSResponse is raised.
    ''' Every report path checks it, so only one result per request reaches the caller. This
    ''' includes SamanPort_ErrorReceived, which runs on the serial port's own thread.
    ''' </summary>
    Private AllRespComing As Boolean = False
    ''' <summary>
    ''' Used by PayAmount_SSP1126 when a single amount is paid without purchase IDs. Its content
    ''' decides which message type is sent and fills the Purchase_Amount field.
    ''' </summary>
    Private StoredPurchaseId As String
    ''' <summary>
    ''' Set to True once an approved reply has been acknowledged. PayAmount_SSP1126 reads it on
    ''' timeout to decide whether to resend the acknowledgement and whether to report code 108 or
    ''' 100.
    ''' </summary>
    Public WaitVal As Boolean = False

    Dim _Enx As System.Text.Encoding = System.Text.Encoding.GetEncoding(65001)
    ''' <summary>
    ''' Encoding used to turn every text field (RRN, amounts, print lines, terminal ID, barcode)
    ''' into bytes before they are written as hex. The same encoding turns response bytes back into
    ''' text.
    ''' </summary>
    Dim FieldEncoding As System.Text.Encoding = System.Text.Encoding.GetEncoding(StringPool.GetString(1369))

    ''' <summary>
    ''' Handshake with the POSWaitforAck handler. PayAmount_SSP1126 clears both fields, raises the
    ''' event, and then polls Ack. Setting Ack to True ends the wait; a non-Nothing Ack_Result marks
    ''' the transaction as refused.
    ''' </summary>
    Public Ack As Boolean
    Public Ack_Result As String

    ''' <summary>
    ''' When True, an approved purchase is not acknowledged as accepted until the POSWaitforAck
    ''' handshake above succeeds.
    ''' </summary>
    Public NewVerification As Boolean

    ''' <summary>
    ''' A non-empty Barcode switches PayAmount_SSP1126 to the barcode variants of each message type
    ''' and adds a barcode field. Line_QR chooses the one-character flag that is placed in front of
    ''' the barcode.
    ''' </summary>
    Public Barcode As String
    Public Line_QR As Boolean

    ''' <summary>
    ''' Condition of each polling loop. The loops and Port_Dispose set it to False to stop waiting.
    ''' </summary>
    Private WaitForSend As Boolean
    ''' <summary>
    ''' Sum of the amounts from the latest PayAmount_SSP1126 call. ParseResponse falls back to it
    ''' when an amount field in the reply cannot be read as a number.
    ''' </summary>
    Private FundsLastValue_Buy As Integer


    ''' <summary>
    ''' Serial-port constructor. It builds the response table, prepares the port without opening it,
    ''' and stores the per-transaction values the request methods read later.
    ''' </summary>
    Public Sub New(ByVal _COMName As String, ByVal _PurchaseID As String, ByVal _NewVerification As Boolean, ByVal _Barcode As String, ByVal _Line_QR As Boolean, ByVal _NowDate As Integer, ByVal _NowTime As Integer)
        Rows = New List(Of ResponseMessage)
        ' Pairs each code with its texts by position, so the three arrays must stay in the same
        ' order.
        For i As Integer = 0 To ResponseRows.Length - 1
            Dim R As ResponseMessage = New ResponseMessage
            R.Code = ResponseRows(i)
            R.PersianText = ResponseRowsCodeFA(i)
            ' The English array is shorter than the code array, so this guard leaves EnglishText
            ' as Nothing for the later codes instead of throwing.
            If ResponseRowsCodeEN.Length > i Then
                R.EnglishText = ResponseRowsCodeEN(i)
            End If
            Rows.Add(R)
        Next

        theSamanData = New CalraRel.POS.POS.POSResponseData

        If (Not SamanPort Is Nothing AndAlso SamanPort.IsOpen) Then
            SamanPort.Close()
        End If

        ' 19200 baud, no parity, eight data bits, one stop bit, and no hardware or software
        ' handshake. The port is opened by each request method, not here.
        SamanPort = New SerialPort(_COMName, 19200, Parity.None, 8, StopBits.One)
        ' Write fails after one second and a blocking read after two. The polling loops only read
        ' what BytesToRead reports, so they do not wait on the read timeout.
        SamanPort.WriteTimeout = 1000
        SamanPort.ReadTimeout = 2000
        SamanPort.ReadBufferSize = 1000
        SamanPort.RtsEnable = False
        SamanPort.DtrEnable = False
        SamanPort.Handshake = Handshake.None

        ThePortType = _PortType.Serial

        StoredPurchaseId = _PurchaseID
        NewVerification = _NewVerification
        Barcode = _Barcode
        Line_QR = _Line_QR

        ' NowDate and NowTime are supplied by the caller and go into PayAmount frames and all
        ' acknowledgement frames. The date is later cut with Substring(4), so it needs more than
        ' four digits.
        NowDate = _NowDate
        NowTime = _NowTime
    End Sub


    ''' <summary>
    ''' TCP constructor. It builds the same response table, parses the IPv4 address into an
    ''' endpoint, and leaves the socket to be created per request.
    ''' </summary>
    Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _PurchaseID As String, ByVal _NewVerification As Boolean, ByVal _Barcode As String, ByVal _Line_QR As Boolean, ByVal _NowDate As Integer, ByVal _NowTime As Integer)
        Rows = New List(Of ResponseMessage)
        For i As Integer = 0 To ResponseRows.Length - 1
            Dim R As ResponseMessage = New ResponseMessage
            R.Code = ResponseRows(i)
            R.PersianText = ResponseRowsCodeFA(i)
            If ResponseRowsCodeEN.Length > i Then
                R.EnglishText = ResponseRowsCodeEN(i)
            End If
            Rows.Add(R)
        Next
        theSamanData = New CalraRel.POS.POS.POSResponseData

        ThePortType = _PortType.LAN

        ' The dotted address is split by hand into four bytes. Each part must be a whole number
        ' from 0 to 255, or CByte throws; for example, a part of 300 overflows. Fewer than four
        ' parts throws IndexOutOfRangeException.
        Dim B As Byte() = New Byte(3) {}
        B(0) = CByte(_IP.Split("."c)(0))
        B(1) = CByte(_IP.Split("."c)(1))
        B(2) = CByte(_IP.Split("."c)(2))
        B(3) = CByte(_IP.Split("."c)(3))

        NowDate = _NowDate
        NowTime = _NowTime

        Barcode = _Barcode
        Line_QR = _Line_QR

        StoredPurchaseId = _PurchaseID
        NewVerification = _NewVerification
        ' Only the endpoint is built here; no connection is attempted until a request method runs.
        EP = New System.Net.IPEndPoint(New IPAddress(B), _Port)
    End Sub

    ''' <summary>
    ''' POSResponse delivers each request's one result, whether it is a terminal reply or a locally
    ''' built error with code 100, 107, 108 or 109. POSWaitforAck is raised only by
    ''' PayAmount_SSP1126, synchronously, before it starts polling Ack.
    ''' </summary>
    Public Event POSResponse(ByVal theSamanData As CalraRel.POS.POS.POSResponseData)
    Public Event POSWaitforAck(ByVal theSamanData As CalraRel.POS.POS.POSResponseData)
    ''' <summary>
    ''' Sends an inquiry for the RRN in __SamanData, polls for the terminal's reply, acknowledges
    ''' it, and reports the outcome through POSResponse. The port is then closed through
    ''' Port_Dispose and PortClose.
    ''' </summary>
    Public Function Inquiry_SSP1126(ByVal __SamanData As CalraRel.POS.POS.POSResponseData) As CalraRel.POS.POS.POSResponseData
        Dim CC As Boolean = False
        Dim ReceiveByteArray As Byte() = Nothing
        Try
            AllRespComing = False

            Dim Retur As String = ""

            ' Field encoding used throughout: the text bytes are written as hex and preceded by
            ' the byte count in at least two digits. For example, a 12-character RRN gives 24 hex
            ' characters and the prefix "12".
            Dim RRN As String = BitConverter.ToString(FieldEncoding.GetBytes(__SamanData.RRN)).Replace("-", "")
            RRN = (RRN.Length / 2).ToString("00") & RRN
            Dim TraceNumber As String = BitConverter.ToString(FieldEncoding.GetBytes(__SamanData.RRN)).Replace("-", "")
            TraceNumber = (TraceNumber.Length / 2).ToString("00") & TraceNumber
            Dim T24 As String = StringPool.GetString(13118)
            ' The inquiry timestamp comes from the system clock at call time, not from NowDate and
            ' NowTime.
            Dim Date_Time As String = Now.Hour.ToString(StringPool.GetString(13151)) & Now.Minute.ToString(StringPool.GetString(13151)) & StringPool.GetString(13151) & Now.Date.Month.ToString(StringPool.GetString(13151)) & Now.Date.Day.ToString(StringPool.GetString(13151))
            ' The whole frame is built as a hex string: the StringPool header and separators, the
            ' timestamp, and the length-prefixed RRN.
            Retur = StringPool.GetString(13156) & T24 & StringPool.GetString(13165) & Date_Time & StringPool.GetString(13178) & RRN & StringPool.GetString(13183)
            ' The appended trailer only makes room. The loop below overwrites the final eight
            ' bytes with a MAC computed over the frame without the trailer.
            Dim signedMessage As Byte() = GetBytes(Retur & StringPool.GetString(13196))
            Dim messageBytes As Byte() = GetBytes(Retur)
            Dim macSignature As Byte() = CalculateMAC(MacKey, messageBytes)
            Dim macStart As Integer = signedMessage.Length - 8 'M5 End Module
            Dim macEnd As Integer = signedMessage.Length - 1 'M5 End Module

            ' Maps positions Length-8 through Length-1 onto MAC bytes 0 to 7. For a 40-byte frame,
            ' bytes 32 to 39 receive the MAC.
            For iM5 = macStart To macEnd
                signedMessage(iM5) = macSignature(iM5 - signedMessage.Length + 8)
            Next
            ' Saved so that acknowledgement frames and the closing frame in Port_Dispose can use
            ' it as their eight-byte tail.
            bankMacText = ByteHex(macSignature, 8)

            ' LAN: close any old socket, open a new one, and wait at most 4 seconds for the
            ' asynchronous connect. CC is True only if the connect attempt finished within that
            ' time. Serial: open the port and discard both buffers so that stale bytes are not
            ' parsed as this request's reply.
            If ThePortType = _PortType.LAN Then
                If mmtSocket IsNot Nothing Then
                    If mmtSocket.Connected Then mmtSocket.Close()
                End If

                mmtSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                mmtSocket.ReceiveBufferSize = 1000

                Dim result As IAsyncResult = mmtSocket.BeginConnect(EP, Nothing, Nothing)

                CC = result.AsyncWaitHandle.WaitOne(4000, True)
            Else
                SamanPort.Open()
                SamanPort.DiscardInBuffer()
                SamanPort.DiscardOutBuffer()

            End If


            ' The AndAlso inside each half keeps a LAN instance from touching the Nothing
            ' SamanPort, even though Or evaluates both halves. CC being True alone is not enough,
            ' because a connect that finished but failed leaves Connected False.
            If (ThePortType = _PortType.Serial AndAlso SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso CC AndAlso mmtSocket.Connected) Then
                If ThePortType = _PortType.LAN Then
                    mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 

                    ' The LAN receive buffer is as large as the socket's 1000-byte receive buffer.
                    ' A longer reply would arrive over several polls.
                    ReceiveByteArray = New [Byte](mmtSocket.ReceiveBufferSize - 1) {}
                Else

                    SamanPort.Write(signedMessage, 0, signedMessage.Length)
                    Threading.Thread.Sleep(200)
                End If
                WaitForSend = True

                ' Polling budget: maxPolls = 10000 / 300 = 33.33, which becomes 33 when stored in
                ' an Integer. That gives about 10 seconds without a usable frame before the
                ' timeout result.
                Dim pollDelay As Integer = 300
                Dim maxPolls As Integer = 10000 / pollDelay
                Dim iM As Integer = 0
                Dim theSamanData As New CalraRel.POS.POS.POSResponseData
                While WaitForSend
                    Try

                        ' Each pass sleeps first, so even the first check happens 300 ms after
                        ' sending.
                        Threading.Thread.Sleep(pollDelay)
                        Dim B As String
                        If ThePortType = _PortType.Serial Then


                            ' On serial, whatever has arrived is read. If anything came, the loop
                            ' waits one more poll period and appends any remainder, so a reply
                            ' split across the two reads is parsed as one frame.
                            B = ReadSerialRaw()


                            If Not B = "" Then 'برای مطمئن شدن 
                                Threading.Thread.Sleep(pollDelay)
                                Dim moreData As String = ReadSerialRaw()
                                If Not moreData = "" Then
                                    B = B & moreData
                                End If
                            End If
                        End If

                        ' A dropped connection ends the loop with code 100 and the
                        ' port-not-connected texts.
                        If (ThePortType = _PortType.Serial AndAlso Not SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso Not mmtSocket.Connected) Then

                            WaitForSend = False
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If


                        ' For LAN, B is never assigned, but AndAlso keeps B.Length from being
                        ' evaluated because the Serial test is False.
                        If (ThePortType = _PortType.Serial AndAlso B.Length > 0) Or (ThePortType = _PortType.LAN AndAlso mmtSocket.Available <> 0) Then
                            If ThePortType = _PortType.LAN Then
                                ' Clearing the buffer keeps bytes from a longer earlier reply from
                                ' trailing behind a shorter new one.
                                System.Array.Clear(ReceiveByteArray, 0, ReceiveByteArray.Length)
                                mmtSocket.Receive(ReceiveByteArray, ReceiveByteArray.Length, System.Net.Sockets.SocketFlags.None)
                            Else
                                ' Code page 28591 maps each character back to one byte with the
                                ' same value, which exactly reverses ReadSerialRaw.
                                ReceiveByteArray = System.Text.Encoding.GetEncoding(28591).GetBytes(B)
                            End If


                            ' The whole buffer becomes hex. On LAN that is 2000 characters, most
                            ' of them zeros from the unused part of the buffer.
                            Dim RC As String = ByteHex(ReceiveByteArray, ReceiveByteArray.Length)


                            ' Counts the zero characters at the end of RC up to the first non-zero
                            ' character, then removes that run of zeros with Replace wherever it
                            ' occurs in RC. If RC is all zeros, no non-zero character is found and
                            ' nothing is removed.
                            Dim Starter As String = ""
                            For i As Integer = RC.Length - 1 To 0 Step -1
                                If CStr(RC(i)) = "0" Then
                                    Starter = Starter & "0"
                                Else
                                    If Not Starter = "" Then
                                        RC = RC.Replace(Starter, "")
                                    End If
                                    Exit For
                                End If
                            Next

                            ' ParseResponse returns code -1 when no recognisable frame is found,
                            ' so noise and partial data go to the -1 branch below.
                            Dim Response As CalraRel.POS.POS.POSResponseData = ParseResponse(RC, ReceiveByteArray)

                            ' Terminal busy: restart the count and raise the budget to 120000 /
                            ' 300 = 400 polls, about two minutes.
                            If Response.ResponseCode = 15 Then 'Device is Busy
                                iM = 0
                                theSamanData = New CalraRel.POS.POS.POSResponseData
                                maxPolls = 120000 / pollDelay
                            ElseIf Response.ResponseCode = 17 Then
                                iM = 0

                                theSamanData.ResponseCode = 0
                                If Not Response.Date Is Nothing Then theSamanData.Date = Response.Date
                                If Not Response.Time Is Nothing Then theSamanData.Time = Response.Time

                                If Not AllRespComing Then
                                    RaiseEvent POSResponse(theSamanData)
                                    AllRespComing = True
                                End If

                                Exit While
                            ElseIf Response.ResponseCode = -1 Then
                                iM = 0
                                'Continue
                            Else

                                ' Any other code is acknowledged first and then handled by the
                                ' success or failure branch below.
                                iM = 0

                                Dim ACK_Code As String
                                ' The acknowledgement reuses the reply's time if it has at least
                                ' four characters; otherwise it uses NowTime padded to at least
                                ' two digits. The date is the reply's date or the last digits of
                                ' NowDate.
                                If Not Response.Time Is Nothing AndAlso Response.Time.Length >= 4 Then
                                    ACK_Code = Response.Time
                                Else
                                    ACK_Code = NowTime.ToString("00")
                                End If

                                ACK_Code = ACK_Code & StringPool.GetString(13151) & If(Response.Date Is Nothing, NowDate.ToString.Substring(4), Response.Date)

                                ' The acknowledgement frame ends with the reply's terminal ID as
                                ' hex. A reply without field 41 or 43 leaves TerminalID Nothing,
                                ' GetBytes throws, and the loop's catch reports the
                                ' port-not-connected result.
                                Retur = StringPool.GetString(13229) & ACK_Code & StringPool.GetString(13178) & BitConverter.ToString(FieldEncoding.GetBytes(Response.TerminalID)).Replace("-", "")
                                Dim signedAckMessage As Byte() = GetBytes(Retur & bankMacText)
                                Dim ackMessageBytes As Byte() = GetBytes(Retur)
                                Dim ackMacSignature As Byte() = CalculateMAC(MacKey, ackMessageBytes)
                                Dim ackMacStart As Integer = signedAckMessage.Length - 8 'M5 End Module
                                Dim ackMacEnd As Integer = signedAckMessage.Length - 1 'M5 End Module

                                For iM51 = ackMacStart To ackMacEnd
                                    signedAckMessage(iM51) = ackMacSignature(iM51 - signedAckMessage.Length + 8)
                                Next
                                ' Starts at the full length so that serial writes and the unsent
                                ' code-98 case count as complete.
                                Dim bytesSent As Integer = signedAckMessage.Length


                                If ThePortType = _PortType.LAN Then

                                    ' Code 98 is never acknowledged, on either transport.
                                    If Not Response.ResponseCode = 98 Then bytesSent = mmtSocket.Send(signedAckMessage, signedAckMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 
                                Else
                                    If Not Response.ResponseCode = 98 Then SamanPort.Write(signedAckMessage, 0, signedAckMessage.Length)

                                    ' On serial the reply is kept immediately; on LAN it is only
                                    ' kept when it is an approval.
                                    theSamanData = Response
                                End If
                                ' After an approval the loop keeps waiting with a fresh 33-poll
                                ' budget. It ends on a later frame (code 17 reports success), an
                                ' error, or a timeout, which reports code 100.
                                If Response.ResponseCode = 0 Then
                                    maxPolls = 10000 / pollDelay
                                    WaitVal = True
                                    ' Socket.Send reports how many bytes went out. A short send is
                                    ' treated as a lost acknowledgement and reported as a late
                                    ' answer.
                                    If bytesSent = signedAckMessage.Length Then
                                        theSamanData = Response
                                    Else
                                        Dim TheOut As New CalraRel.POS.POS.POSResponseData
                                        TheOut.ResponseCode = 100
                                        TheOut.ResponseFa = "پاسخ از دستگاه پرداخت دیر رسید . لطفا وضعیت دریافت پاسخ استعلام را از طریق تایید تراکنش ها بررسی کنید"
                                        TheOut.ResponseEn = "POS answer was late , please check later"
                                        ' Throwing and catching right away gives the logged
                                        ' exception a stack trace.
                                        Try
                                            Throw New Exception("Real Not Give an answer")
                                        Catch ex As Exception
                                            ex.Source = StringPool.GetString(13361)
                                            ErrorLogger.LogException(ex, False)
                                        End Try

                                        If Not AllRespComing Then
                                            RaiseEvent POSResponse(TheOut)
                                            AllRespComing = True
                                        End If
                                        Exit While
                                    End If
                                Else
                                    ' Every refused code except 98 is logged. The reply itself,
                                    ' with its table texts, is then raised as the result.
                                    Try
                                        If Not Response.ResponseCode = 98 Then
                                            Throw New Exception(StringPool.GetString(10643) + Response.ResponseCode.ToString())
                                        End If
                                    Catch ex As Exception
                                        ErrorLogger.LogException(ex, False)
                                    End Try
                                    theSamanData = New CalraRel.POS.POS.POSResponseData

                                    If Not AllRespComing Then
                                        RaiseEvent POSResponse(Response)
                                        AllRespComing = True
                                    End If
                                    Exit While

                                End If


                            End If

                        End If

                        ' Runs after every pass, including those that reset iM to 0, so the count
                        ' restarts at 1 after a frame.
                        iM = iM + 1
                        If iM > maxPolls Then
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پاسخ از دستگاه پرداخت دیر رسید . لطفا وضعیت دریافت پاسخ استعلام را از طریق تایید تراکنش ها بررسی کنید"
                            ThePOSData.ResponseEn = "POS answer was late , please check later"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If


                    Catch ex As Exception
                        WaitForSend = False
                        If Not ex.Message = "Connecting Wait" Then
                            If Not ex.Message = "Buffer Empty" Then

                                ex.Source = StringPool.GetString(13396)
                                ErrorLogger.LogException(ex, False)
                            End If
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                        End If

                    End Try
                End While
            Else
                ' Reached when the serial port is not open after Open, or when the socket did not
                ' connect within four seconds.
                Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                ThePOSData.ResponseCode = 100
                ThePOSData.ResponseFa = "اتصال به درگاه برقرار نشد- لطفا کمی بعد مجددا تلاش کنید"
                ThePOSData.ResponseEn = "Connecting to POS failed"
                If Not AllRespComing Then
                    RaiseEvent POSResponse(ThePOSData)
                    AllRespComing = True
                End If
            End If
        Catch ex As Exception
            ex.Source = StringPool.GetString(13431)
            ErrorLogger.LogException(ex, False)
            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
            ThePOSData.ResponseCode = 100
            ThePOSData.ResponseFa = "خطای داخلی"
            ThePOSData.ResponseEn = StringPool.GetString(380)
            If Not AllRespComing Then
                RaiseEvent POSResponse(ThePOSData)
                AllRespComing = True
            End If
        End Try
        ' Runs after the try block whether it finished normally or went through the catch. It
        ' sends the closing frame before the connection is released.
        Dim Disposed = Me.Port_Dispose()
        Me.PortClose()
    End Function
    ''' <summary>
    ''' Sends a purchase for the sum of __Amount. It chooses the message type from the purchase IDs,
    ''' IBANs, barcode and registration ID, and adds print lines. Replies are handled as in
    ''' Inquiry_SSP1126, plus an optional caller verification of approvals and up to two resends of
    ''' the acknowledgement on timeout.
    ''' </summary>
    Public Sub PayAmount_SSP1126(ByVal __Amount As Long(), ByVal _PrintTitle As String(), ByVal _PrintText As String(), ByVal _IBans As String(), ByVal _RegistrationID As String, ByVal _PurchaseIDs As String())
        Dim FundsPayFlow As Boolean = False
        Dim CC As Boolean = False
        Dim ReceiveByteArray As Byte() = Nothing
        Dim ReTry As Integer = 0
        Try
            ' The Long sum must fit an Integer, or CInt throws OverflowException.
            FundsLastValue_Buy = CInt(__Amount.Sum())
            AllRespComing = False
            Dim Retur As String = ""

            Dim _Rows As New List(Of PrintLine)
            ' With no titles, each text becomes an untitled row. Otherwise each title is paired
            ' with the text at the same index, so _PrintText must be at least as long as
            ' _PrintTitle.
            If _PrintTitle.Length = 0 Then
                For i = 0 To _PrintText.Length - 1
                    Dim R As PrintLine
                    With R
                        .Title = Nothing
                        .Text = _PrintText(i)
                    End With
                    _Rows.Add(R)
                Next
            Else
                For i = 0 To _PrintTitle.Length - 1
                    Dim R As PrintLine
                    With R
                        .Title = _PrintTitle(i)
                        .Text = _PrintText(i)

                    End With
                    _Rows.Add(R)
                Next
            End If

            ' A fixed text from StringPool, hex-encoded with the usual two-digit byte-count
            ' prefix.
            Dim CountBytes As String = BitConverter.ToString(FieldEncoding.GetBytes(StringPool.GetString(13462))).Replace("-", "")
            CountBytes = (CountBytes.Length / 2).ToString("00") & CountBytes

            'Count Configures
            Dim M As String = ""

            ' The row count is appended as plain decimal digits inside the hex string; for
            ' example, three rows append "3".
            M = StringPool.GetString(1433) & _Rows.Count

            ' A row missing either its title or its text gets a different type marker and, after
            ' its fields, an extra trailer. Rows with both parts get neither.
            For Each Row As PrintLine In _Rows
                If (Row.Title Is Nothing OrElse Row.Title = "") Or (Row.Text Is Nothing OrElse Row.Text = "") Then
                    M = M & StringPool.GetString(13477)
                Else
                    M = M & StringPool.GetString(13482)
                End If
                M = M & StringPool.GetString(13477)
                If Not Row.Title Is Nothing AndAlso Not Row.Title = "" Then
                    Dim M_Title As EncodedField
                    M_Title.Value = BitConverter.ToString(FieldEncoding.GetBytes(Row.Title)).Replace("-", "")
                    ' The prefix is built from the character count formatted with the StringPool
                    ' format string and then encoded, while Value holds the encoded bytes. The two
                    ' agree only when each character encodes to one byte.
                    M_Title.LengthPrefix = BitConverter.ToString(FieldEncoding.GetBytes(Row.Title.Length.ToString(StringPool.GetString(13487)))).Replace("-", "")
                    M = M & M_Title.LengthPrefix & M_Title.Value
                End If
                If Not Row.Text Is Nothing AndAlso Not Row.Text = "" Then
                    Dim M_Value As EncodedField
                    M_Value.Value = BitConverter.ToString(FieldEncoding.GetBytes(Row.Text)).Replace("-", "")
                    M_Value.LengthPrefix = BitConverter.ToString(FieldEncoding.GetBytes(Row.Text.Length.ToString(StringPool.GetString(13487)))).Replace("-", "")
                    M = M & M_Value.LengthPrefix & M_Value.Value
                End If
                If (Row.Title Is Nothing OrElse Row.Title = "") Or (Row.Text Is Nothing OrElse Row.Text = "") Then
                    M = M & StringPool.GetString(13494)
                End If
            Next


            ' Prefixes the block with half its hex length, at least two digits. A 240-character
            ' block gives "120", so blocks of 100 bytes or more get a three-digit prefix.
            M = (M.Length / 2).ToString("00") & M

            ' M2 is the message-type field. The branches below replace it depending on barcode,
            ' purchase IDs, IBAN split and registration ID.
            Dim M2 As String = StringPool.GetString(13507)
            If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                M2 = StringPool.GetString(13540)
            End If

            Dim PurchaseID As String = ""
            Dim Purchase_Amount As String = ""
            Dim Iban As String = ""
            Dim ED As String = ""

            ' The split-payment flow needs as many IBANs as amounts. Each entry is the purchase
            ' ID, amount and IBAN joined by a separator, and entries are divided by another
            ' separator that is not added after the last one.
            If Not _PurchaseIDs Is Nothing AndAlso _PurchaseIDs.Length > 0 Then
                Dim A As String = ""

                If Not _IBans Is Nothing AndAlso _IBans.Length > 0 AndAlso _IBans.Length = __Amount.Length Then
                    FundsPayFlow = True
                    M2 = StringPool.GetString(13573)
                    For i As Integer = 0 To __Amount.Length - 1
                        ' If the purchase IDs and IBANs differ in count, a fixed StringPool string
                        ' takes the place of the purchase ID in each entry.
                        If Not _PurchaseIDs Is Nothing AndAlso _PurchaseIDs.Length = _IBans.Length Then
                            Iban = Iban & _PurchaseIDs(i) & StringPool.GetString(1417) & __Amount(i) & StringPool.GetString(1417) & _IBans(i)
                        Else
                            Iban = Iban & StringPool.GetString(13606) & __Amount(i) & StringPool.GetString(1417) & _IBans(i)
                        End If

                        If (i < __Amount.Length - 1) Then Iban = Iban & StringPool.GetString(2862)
                    Next
                    Dim IbanField As EncodedField
                    IbanField.Value = BitConverter.ToString(FieldEncoding.GetBytes(Iban)).Replace("-", "")
                    ' The split list becomes one length-prefixed field; PurchaseID stays empty on
                    ' this path.
                    Purchase_Amount = (IbanField.Value.Length / 2).ToString("00") & IbanField.Value
                Else
                    ' Purchase IDs without a matching IBAN list fall back to the plain or barcode
                    ' message type, with no amount-list field.
                    M2 = StringPool.GetString(13611)
                    If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                        M2 = StringPool.GetString(13644)
                    End If
                End If
            Else
                ' Without purchase IDs but with several amounts, the split flow again needs one
                ' IBAN per amount. In this branch _PurchaseIDs is Nothing or empty, so each entry
                ' starts with the fixed StringPool string instead of an ID.
                If __Amount.Length > 1 Then
                    Dim A As String = ""
                    Dim AmountField As EncodedField
                    If Not _IBans Is Nothing AndAlso _IBans.Length > 0 AndAlso _IBans.Length = __Amount.Length Then
                        FundsPayFlow = True
                        M2 = StringPool.GetString(13677)
                        If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                            M2 = StringPool.GetString(13710)
                        End If
                        For i As Integer = 0 To __Amount.Length - 1
                            If Not _PurchaseIDs Is Nothing AndAlso _PurchaseIDs.Length = _IBans.Length Then
                                Iban = Iban & _IBans(i) & StringPool.GetString(1417) & __Amount(i) & StringPool.GetString(1417) & _IBans(i)
                            Else
                                Iban = Iban & StringPool.GetString(13606) & __Amount(i) & StringPool.GetString(1417) & _IBans(i)
                            End If
                            If (i < __Amount.Length - 1) Then Iban = Iban & StringPool.GetString(2862)

                        Next
                        AmountField.Value = BitConverter.ToString(FieldEncoding.GetBytes(Iban)).Replace("-", "")
                        Purchase_Amount = (AmountField.Value.Length / 2).ToString("00") & AmountField.Value
                    Else
                        M2 = StringPool.GetString(13611)
                        If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                            M2 = StringPool.GetString(13644)
                        End If
                    End If

                    ' Every amount, each followed by a separator, is encoded into the field held
                    ' in PurchaseID, whether or not IBANs were given.
                    For i = 0 To __Amount.Length - 1
                        A = A & __Amount(i) & StringPool.GetString(2812)
                    Next
                    AmountField.Value = BitConverter.ToString(FieldEncoding.GetBytes(A)).Replace("-", "")
                    PurchaseID = (AmountField.Value.Length / 2).ToString("00") & AmountField.Value
                Else
                    ' With a single amount, the message type depends on whether StoredPurchaseId
                    ' contains a StringPool marker. If StoredPurchaseId is Nothing, M2 keeps its
                    ' earlier value and no purchase field is sent.
                    If Not StoredPurchaseId Is Nothing Then
                        If StoredPurchaseId.Contains(StringPool.GetString(13743)) Then
                            FundsPayFlow = True
                            M2 = StringPool.GetString(13677)
                            If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                                M2 = StringPool.GetString(13710)
                            End If
                            Purchase_Amount = BitConverter.ToString(FieldEncoding.GetBytes(StoredPurchaseId)).Replace("-", "")
                            Purchase_Amount = (Purchase_Amount.Length / 2).ToString("00") & Purchase_Amount
                        Else
                            M2 = StringPool.GetString(13748)
                            If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                                M2 = StringPool.GetString(13781)
                            End If
                            Purchase_Amount = BitConverter.ToString(FieldEncoding.GetBytes(StoredPurchaseId)).Replace("-", "")
                            Purchase_Amount = (Purchase_Amount.Length / 2).ToString("00") & Purchase_Amount
                        End If
                    End If
                End If

                ' Only reached when there are no purchase IDs. A registration ID that is non-empty
                ' after removing colons replaces M2's character at index 13, and M2 is cut to its
                ' first 16 characters, so M2 must be at least 16 long. ED then carries the
                ' length-prefixed ID.
                If Not _RegistrationID Is Nothing AndAlso Not _RegistrationID.Replace(":", "") = "" Then
                    M2 = M2.Substring(0, 13) & StringPool.GetString(10811) & M2.Substring(14, 2)
                    ED = BitConverter.ToString(FieldEncoding.GetBytes(_RegistrationID)).Replace("-", "")
                    ED = (ED.Length / 2).ToString("00") & ED
                End If
            End If


            Dim Barcode_N As String = ""
            If Not Barcode Is Nothing AndAlso Not Barcode = "" Then
                Dim barcodeField As EncodedField
                ' The barcode field starts with a one-character flag chosen by Line_QR, followed
                ' by the barcode, and gets a two-digit byte-count prefix.
                barcodeField.Value = BitConverter.ToString(FieldEncoding.GetBytes((If(Line_QR, StringPool.GetString(10811), "0") & Barcode))).Replace("-", "")
                Barcode_N = Barcode_N & ((barcodeField.Value.Length / 2)).ToString("00") & barcodeField.Value
            End If

            ' Unlike Inquiry_SSP1126, the purchase timestamp comes from the caller's NowTime and
            ' NowDate.
            Dim And_Time As String = NowTime.ToString("00") & StringPool.GetString(13151) & NowDate.ToString.Substring(4)

            ' Frame order: header, message type, amount sum, timestamp, a split marker (or a plain
            ' separator), the amount list, the print block, ED, CountBytes, barcode and the
            ' purchase/split field. Fields left empty add nothing.
            Retur = StringPool.GetString(13156) & M2 & StringPool.GetString(10356) & __Amount.Sum().ToString(StringPool.GetString(13814)) & And_Time & If(FundsPayFlow, If(M2 = StringPool.GetString(13573), StringPool.GetString(13852), StringPool.GetString(13839)), StringPool.GetString(13178)) & StringPool.GetString(13865) & PurchaseID & M & StringPool.GetString(13183) & ED & CountBytes & Barcode_N & Purchase_Amount

            ' Same MAC placement as the inquiry frame: the final eight bytes are overwritten with
            ' the MAC of Retur.
            Dim signedMessage As Byte() = GetBytes(Retur & StringPool.GetString(13886))
            Dim messageBytes As Byte() = GetBytes(Retur)
            Dim macSignature As Byte() = CalculateMAC(MacKey, messageBytes)
            Dim macStart As Integer = signedMessage.Length - 8 'M5 End Module
            Dim macEnd As Integer = signedMessage.Length - 1 'M5 End Module

            For iM5 = macStart To macEnd
                signedMessage(iM5) = macSignature(iM5 - signedMessage.Length + 8)
            Next
            bankMacText = ByteHex(macSignature, 8)

            If ThePortType = _PortType.LAN Then
                If mmtSocket IsNot Nothing Then
                    If mmtSocket.Connected Then mmtSocket.Close()
                End If

                mmtSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                mmtSocket.ReceiveBufferSize = 1000

                Dim result As IAsyncResult = mmtSocket.BeginConnect(EP, Nothing, Nothing)

                CC = result.AsyncWaitHandle.WaitOne(4000, True)
            Else
                SamanPort.Open()
                SamanPort.DiscardInBuffer()
                SamanPort.DiscardOutBuffer()

            End If


            If (ThePortType = _PortType.Serial AndAlso SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso CC AndAlso mmtSocket.Connected) Then
                If ThePortType = _PortType.LAN Then
                    mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 

                    ReceiveByteArray = New [Byte](mmtSocket.ReceiveBufferSize - 1) {}
                Else

                    SamanPort.Write(signedMessage, 0, signedMessage.Length)
                    Threading.Thread.Sleep(200)
                End If
                WaitForSend = True

                Dim pollDelay As Integer = 300
                ' Same 33-poll idle budget as in Inquiry_SSP1126. Each failure result on this path
                ' also carries the requested amount.
                Dim maxPolls As Integer = 10000 / pollDelay
                Dim iM As Integer = 0
                Dim theSamanData As New CalraRel.POS.POS.POSResponseData
                While WaitForSend
                    Try

                        Threading.Thread.Sleep(pollDelay)
                        Dim B As String
                        If ThePortType = _PortType.Serial Then


                            B = ReadSerialRaw()


                            If Not B = "" Then 'برای مطمئن شدن 
                                Threading.Thread.Sleep(pollDelay)
                                Dim moreData As String = ReadSerialRaw()
                                If Not moreData = "" Then
                                    B = B & moreData
                                End If
                            End If
                        End If

                        If (ThePortType = _PortType.Serial AndAlso Not SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso Not mmtSocket.Connected) Then

                            WaitForSend = False
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            ThePOSData.Amount = CInt(__Amount.Sum())
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If


                        If (ThePortType = _PortType.Serial AndAlso B.Length > 0) Or (ThePortType = _PortType.LAN AndAlso mmtSocket.Available <> 0) Then
                            If ThePortType = _PortType.LAN Then
                                System.Array.Clear(ReceiveByteArray, 0, ReceiveByteArray.Length)
                                mmtSocket.Receive(ReceiveByteArray, ReceiveByteArray.Length, System.Net.Sockets.SocketFlags.None)
                            Else
                                ReceiveByteArray = System.Text.Encoding.GetEncoding(28591).GetBytes(B)
                            End If


                            Dim RC As String = ByteHex(ReceiveByteArray, ReceiveByteArray.Length)


                            Dim Starter As String = ""
                            For i As Integer = RC.Length - 1 To 0 Step -1
                                If CStr(RC(i)) = "0" Then
                                    Starter = Starter & "0"
                                Else
                                    If Not Starter = "" Then
                                        RC = RC.Replace(Starter, "")
                                    End If
                                    Exit For
                                End If
                            Next

                            Dim Response As CalraRel.POS.POS.POSResponseData = ParseResponse(RC, ReceiveByteArray)

                            If Response.ResponseCode = 15 Then 'Device is Busy
                                iM = 0
                                theSamanData = New CalraRel.POS.POS.POSResponseData
                                maxPolls = 120000 / pollDelay
                            ElseIf Response.ResponseCode = 17 Then
                                iM = 0

                                theSamanData.ResponseCode = 0
                                ' Unlike the other methods, Date and Time are copied even when
                                ' Nothing. The local is then reset after the result is raised.
                                theSamanData.Date = Response.Date
                                theSamanData.Time = Response.Time

                                If Not AllRespComing Then
                                    RaiseEvent POSResponse(theSamanData)
                                    AllRespComing = True
                                End If
                                theSamanData = New CalraRel.POS.POS.POSResponseData
                                Exit While
                            ElseIf Response.ResponseCode = -1 Then
                                iM = 0
                                'Continue
                            Else

                                iM = 0
                                ' When the reply has no time, it is derived from DateAndTime. The
                                ' text after the first '-' is stripped of ':' and one StringPool
                                ' character, read as a number, and integer-divided by 100. For
                                ' example, "12:34:56" becomes 123456 \ 100 = 1234.
                                If Response.Time Is Nothing Then Response.Time = CStr(CLng(Response.DateAndTime.Split("-"c)(1).Replace(":", "").Replace(StringPool.GetString(1417), "")) \ 100)
                                Dim OKReply As Boolean = True
                                ' Approval with verification enabled: the caller is asked through
                                ' POSWaitforAck, and then Ack is polled every 200 ms for up to 201
                                ' checks, about 40 seconds. A timeout, or any non-Nothing
                                ' Ack_Result, turns the acknowledgement into a refusal.
                                If Response.ResponseCode = 0 AndAlso NewVerification Then
                                    Ack = False
                                    Ack_Result = Nothing
                                    Dim ActualVerificationDelay As Integer = 0
                                    Dim IsWaitForAckStatic As Integer = 200

                                    RaiseEvent POSWaitforAck(Response)
                                    While Not Ack
                                        System.Threading.Thread.Sleep(200)
                                        If ActualVerificationDelay > IsWaitForAckStatic Then
                                            Exit While
                                        End If
                                        ActualVerificationDelay += 1
                                    End While

                                    If ActualVerificationDelay > IsWaitForAckStatic OrElse Not Ack_Result Is Nothing Then
                                        OKReply = False
                                    End If
                                End If


                                Dim ACK_Code As String = StringPool.GetString(13919)

                                Try
                                    ' Time and date are cut to four characters, and shorter values
                                    ' are parsed and padded to two digits; "5" becomes "05", while
                                    ' "930" stays three characters. A non-numeric short value
                                    ' throws, and the catch builds the frame with fallback values
                                    ' instead.
                                    If Not Response.Time Is Nothing AndAlso Response.Time.Length < 4 Then
                                        Dim NN As Integer = Response.Time
                                        Response.Time = NN.ToString("00")
                                    ElseIf Not Response.Time Is Nothing AndAlso Response.Time.Length > 4 Then
                                        Response.Time = Response.Time.Substring(0, 4)
                                    End If

                                    If Not Response.Date Is Nothing AndAlso Response.Date.Length < 4 Then
                                        Dim NN As Integer = Response.Date
                                        Response.Date = NN.ToString("00")
                                    ElseIf Not Response.Date Is Nothing AndAlso Response.Date.Length > 4 Then
                                        Response.Date = Response.Date.Substring(0, 4)
                                    End If
                                    ' OKReply picks the accept or refuse marker. The condition
                                    ' OKReply Or Not OKReply is True in both cases, so the
                                    ' terminal ID is always appended.
                                    Retur = StringPool.GetString(13156) & ACK_Code & If(OKReply, StringPool.GetString(13965), StringPool.GetString(13952)) & If(Response.Time Is Nothing, NowTime.ToString("00"), Response.Time) & StringPool.GetString(13151) & If(Response.Date Is Nothing, NowDate.ToString.Substring(4), Response.Date) & StringPool.GetString(13178) & If(OKReply Or Not OKReply, BitConverter.ToString(FieldEncoding.GetBytes(Response.TerminalID)).Replace("-", ""), "")
                                Catch ex As Exception
                                    Retur = StringPool.GetString(13156) & ACK_Code & If(OKReply, StringPool.GetString(13965), StringPool.GetString(13952)) & If(Response.Time Is Nothing, "00", Response.Time) & StringPool.GetString(13151) & If(Response.Date Is Nothing, StringPool.GetString(13978), Response.Date) & StringPool.GetString(13178) & If(OKReply Or Not OKReply, BitConverter.ToString(FieldEncoding.GetBytes(Response.TerminalID)).Replace("-", ""), "")
                                    ex.Source = "Plzo-ACK-1101-" & Retur
                                    ErrorLogger.LogException(ex, False)
                                End Try
                                ' Each step has its own catch so that a failure is logged with its
                                ' own source. If a step fails, signedMessage or messageBytes keeps
                                ' its value from the purchase request built earlier.
                                Try
                                    signedMessage = GetBytes(Retur & bankMacText)
                                Catch ex As Exception
                                    ex.Source = "Void-ACK-bankMAC_txt"
                                    ErrorLogger.LogException(ex, False)
                                End Try
                                Try
                                    messageBytes = GetBytes(Retur)
                                Catch ex As Exception
                                    ex.Source = "Void-ACK-Retur"
                                    ErrorLogger.LogException(ex, False)
                                End Try
                                Try
                                    macSignature = CalculateMAC(MacKey, messageBytes)

                                    ' Same effect as the index loops in the other methods: the MAC
                                    ' replaces the last eight bytes.
                                    System.Array.Copy(macSignature, 0, signedMessage, signedMessage.Length - 8, 8)
                                Catch ex As Exception
                                    ex.Source = "Void-ACK-Macode"
                                    ErrorLogger.LogException(ex, False)
                                End Try
                                Dim bytesSent As Integer = signedMessage.Length


                                If ThePortType = _PortType.LAN Then

                                    If Not Response.ResponseCode = 98 Then bytesSent = mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 
                                Else
                                    If Not Response.ResponseCode = 98 Then SamanPort.Write(signedMessage, 0, signedMessage.Length)
                                    ' A serial write is counted as complete.
                                    bytesSent = signedMessage.Length


                                End If

                                ' Once the acknowledgement is fully sent, the approval is kept,
                                ' and the loop keeps waiting with 5000 / 300 = 16.67, stored as 17
                                ' polls, for the closing frame.
                                If Response.ResponseCode = 0 Then
                                    If bytesSent = signedMessage.Length Then
                                        maxPolls = 5000 / pollDelay
                                        WaitVal = True
                                        theSamanData = Response

                                        ' A refused verification is reported as code 107 with the
                                        ' approval's RRN and amount. The texts are Ack_Result when
                                        ' it is non-empty, or fixed not-found texts otherwise.
                                        If NewVerification AndAlso Not OKReply Then
                                            Dim Ex As New Exception(If(Not Ack_Result Is Nothing, Ack_Result, ""))
                                            Ex.Source = "ErrorAsWaitForAck_TimeOut"
                                            ErrorLogger.LogException(Ex, False)
                                            Dim theSamanRolData As New CalraRel.POS.POS.POSResponseData
                                            theSamanRolData.ResponseCode = 107
                                            theSamanRolData.RRN = Response.RRN

                                            theSamanRolData.ResponseFa = If(Not Ack_Result Is Nothing AndAlso Not Ack_Result = "", Ack_Result, ("قرار داد ثبت نشده"))
                                            theSamanRolData.ResponseEn = If(Not Ack_Result Is Nothing AndAlso Not Ack_Result = "", Ack_Result, ("RRN Not Found"))
                                            theSamanRolData.Amount = CInt(__Amount.Sum())

                                            If Not AllRespComing Then
                                                RaiseEvent POSResponse(theSamanRolData)
                                                AllRespComing = True
                                            End If
                                            Exit While
                                        End If

                                    Else
                                        ' A short socket send of the acknowledgement is reported
                                        ' as code 109 instead of the approval.
                                        Dim TheOut As New CalraRel.POS.POS.POSResponseData
                                        TheOut.ResponseCode = 109
                                        TheOut.ResponseFa = "رسید کارت ارسال نشد"
                                        TheOut.ResponseEn = "Card Printing ACK Report Send Failure"
                                        Try
                                            Throw New Exception("ACK Not Send - 1101")
                                        Catch ex As Exception
                                            ex.Source = "Void-ACK"
                                            ErrorLogger.LogException(ex, False)
                                        End Try
                                        If Not AllRespComing Then
                                            RaiseEvent POSResponse(TheOut)
                                            AllRespComing = True
                                        End If
                                        Exit While

                                    End If
                                Else
                                    Try
                                        If Not Response.ResponseCode = 98 Then
                                            Throw New Exception(StringPool.GetString(10643) + Response.ResponseCode.ToString())
                                        End If
                                    Catch ex As Exception
                                        ErrorLogger.LogException(ex, False)
                                    End Try
                                    theSamanData = New CalraRel.POS.POS.POSResponseData
                                    If Not AllRespComing Then
                                        RaiseEvent POSResponse(Response)
                                        AllRespComing = True
                                    End If
                                    Exit While

                                End If


                            End If

                        End If

                        ' On timeout the state is logged first. That log includes Retur, which by
                        ' now may hold the acknowledgement text rather than the request.
                        iM = iM + 1
                        If iM > maxPolls Then
                            Try
                                Throw New Exception(If(WaitVal, "Avaiable", "Non") + " Process Not Finish , Can not send check ok message To posmasn ,iM >" & iM & " LoopM >" & maxPolls & " ReTry >" & ReTry & " Amount >" & Retur)
                            Catch ex As Exception
                                ex.Source = "Void-ACK"
                                ErrorLogger.LogException(ex, False)
                            End Try

                            ' After an approval, the last signed frame is resent and the count
                            ' restarted, at most twice, giving up to three waiting windows. After
                            ' that, code 108 is reported if an approval had been seen, otherwise
                            ' 100.
                            If WaitVal Then
                                If ReTry < 2 Then
                                    ReTry += 1

                                    iM = 0
                                    If ThePortType = _PortType.LAN Then

                                        mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 
                                    Else
                                        SamanPort.Write(signedMessage, 0, signedMessage.Length)

                                    End If
                                    Continue While
                                End If
                            End If
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            If WaitVal Then
                                ThePOSData.ResponseCode = 108
                            Else
                                ThePOSData.ResponseCode = 100
                            End If
                            ThePOSData.ResponseFa = "پاسخ از دستگاه پرداخت دیر رسید . لطفا وضعیت دریافت پاسخ استعلام را از طریق تایید تراکنش ها بررسی کنید"
                            ThePOSData.ResponseEn = "POS answer was late , please check later"
                            ThePOSData.Amount = CInt(__Amount.Sum())
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If

                            Exit While
                        End If


                    Catch ex As Exception
                        ' Same exception handling as in Inquiry_SSP1126, except that this version
                        ' also exits the loop explicitly and reports the amount.
                        WaitForSend = False
                        If Not ex.Message = "Connecting Wait" Then
                            If Not ex.Message = "Buffer Empty" Then
                                ex.Source = "PosSamanPayAmount1126-Out"
                                ErrorLogger.LogException(ex, False)
                            End If
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            ThePOSData.Amount = CInt(__Amount.Sum())
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If

                    End Try
                End While
            Else
                Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                ThePOSData.ResponseCode = 100
                ThePOSData.ResponseFa = "اتصال به درگاه برقرار نشد- لطفا کمی بعد مجددا تلاش کنید"
                ThePOSData.ResponseEn = "Connecting to POS failed"
                ThePOSData.Amount = CInt(__Amount.Sum())
                If Not AllRespComing Then
                    RaiseEvent POSResponse(ThePOSData)
                    AllRespComing = True
                End If
            End If
        Catch ex As Exception
            ex.Source = "PosSamanPayAmount1126"
            ErrorLogger.LogException(ex, False)
            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
            ThePOSData.ResponseCode = 100
            ThePOSData.ResponseFa = "خطای داخلی"
            ThePOSData.ResponseEn = StringPool.GetString(380)
            ThePOSData.Amount = CInt(__Amount.Sum())
            If Not AllRespComing Then
                RaiseEvent POSResponse(ThePOSData)
                AllRespComing = True
            End If
        End Try
        ' Closing frame, then release of the port or socket, after both normal completion and the
        ' outer catch.
        Me.Port_Dispose()
        Me.PortClose()
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object holding True or False. It stops the
    ''' polling flag, waits 500 ms, and sends a signed closing frame built from NowTime and NowDate.
    ''' True means a full LAN send or a serial write that did not throw; any exception, including a
    ''' missing socket, returns False.
    ''' </summary>
    Public Function Port_Dispose()
        Try
            WaitForSend = False
            System.Threading.Thread.Sleep(500)
            Dim Retur As String = StringPool.GetString(14116) & NowTime.ToString("00") & StringPool.GetString(13151) & NowDate.ToString.Substring(4) & StringPool.GetString(13178)

            Dim signedMessage As Byte() = GetBytes(Retur & bankMacText)
            Dim ackMessageBytes As Byte() = GetBytes(Retur)
            Dim ackMacSignature As Byte() = CalculateMAC(MacKey, ackMessageBytes)
            Dim ackMacStart As Integer = signedMessage.Length - 8 'M5 End Module
            Dim ackMacEnd As Integer = signedMessage.Length - 1 'M5 End Module

            For iM51 = ackMacStart To ackMacEnd
                signedMessage(iM51) = ackMacSignature(iM51 - signedMessage.Length + 8)
            Next

            If ThePortType = _PortType.LAN Then
                Dim bytesSent As System.Int32 = mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None)

                If bytesSent = signedMessage.Length Then
                    Return True
                Else
                    Return False
                End If

            Else
                SamanPort.Write(signedMessage, 0, signedMessage.Length)

                Return True

            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Converts a hex string to bytes, two characters per byte; for example, "0A1B" gives {10, 27}.
    ''' A non-hex character throws FormatException. An odd length throws, because the final
    ''' Substring runs past the end of the string.
    ''' </summary>
    Private Function GetBytes(ByVal cc As String) As Byte()
        Dim NumberChars As Integer = cc.Length
        Dim bytes As Byte() = New Byte(NumberChars / 2 - 1) {}
        For i As Integer = 0 To NumberChars - 1 Step 2
            bytes(i / 2) = Convert.ToByte(cc.Substring(i, 2), 16)
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Finds the first frame marker in the hex reply and reads the 16-hex-character bitmap after
    ''' it. Each marked bit position is taken as a field number, and the fields are walked in order
    ''' from offset 20 (4 marker plus 16 bitmap characters) with fixed or length-prefixed widths.
    ''' The code defaults to -1, meaning no frame was read, and texts are filled from Rows at the
    ''' end.
    ''' </summary>
    Private Function ParseResponse(ByVal ResponseData As String, Optional ByVal byteArray As Byte() = Nothing) As CalraRel.POS.POS.POSResponseData
        Dim theSamanData As New CalraRel.POS.POS.POSResponseData
        theSamanData.ResponseCode = -1

        Try

            Dim PartOffset As String
            ' Only positions that leave room for the marker, the bitmap and two more characters
            ' are tried. A reply shorter than 22 hex characters is never scanned and stays at -1.
            For iM = 0 To ResponseData.Length - 22
                PartOffset = ResponseData.Substring(iM, 4)

                If PartOffset = StringPool.GetString(13156) Then '1101(Response)
                    Dim BaseLenth As Integer = 20
                    Dim C_Ss As String = ResponseData.Substring(iM + 4, 16)
                    Dim sb As New System.Text.StringBuilder()
                    For Each ch As Char In C_Ss
                        ' Each hex digit becomes four binary digits; for example, "A" becomes
                        ' "1010". The 16 digits give 64 bit positions.
                        sb.Append(Convert.ToString(Convert.ToInt32(CStr(ch), 16), 2).PadLeft(4, "0"c))
                    Next
                    Dim CodesV As New List(Of Integer)
                    Dim _Res As String = sb.ToString
                    For i As Integer = 0 To _Res.Length - 1
                        ' Records 1-based positions, so a mark at string index 0 means field 1 and
                        ' the first hex digit covers fields 1 to 4.
                        If CStr(_Res(i)) = StringPool.GetString(10811) Then
                            CodesV.Add(i + 1)
                        End If
                    Next
                    ' A frame whose first field is not 3 is skipped and scanning continues. An
                    ' empty bitmap makes CodesV(0) throw, which the outer catch reports as code
                    ' 100.
                    If Not CodesV(0) = 3 Then
                        Continue For
                    End If
                    Dim FindCheck As Integer = CodesV.FindIndex(Function(a) a = 6)
                    For Jx = 0 To CodesV.Count - 1

                        Try
                            ' Parsing stops once 16 or fewer characters remain after the current
                            ' offset.
                            If iM + BaseLenth < ResponseData.Length - 16 Then
                                If CodesV(Jx) = 3 Then
                                    ' Field 3 is six hex characters. One StringPool value sets
                                    ' code 96 and stops the walk; three others set code 0.
                                    If ResponseData.Substring(iM + BaseLenth, 6) = StringPool.GetString(13952) Then
                                        theSamanData.ResponseCode = 96
                                        Exit For
                                    ElseIf ResponseData.Substring(iM + BaseLenth, 6) = StringPool.GetString(14169) Or ResponseData.Substring(iM + BaseLenth, 6) = StringPool.GetString(14182) Or ResponseData.Substring(iM + BaseLenth, 6) = StringPool.GetString(14195) Then 'ResponseCode
                                        theSamanData.ResponseCode = 0
                                    End If
                                    BaseLenth = BaseLenth + 6
                                ElseIf CodesV(Jx) = 4 Then 'Amount Affected
                                    ' Fields 4 and 6 are 12 decimal characters. A value that will
                                    ' not convert, for example because it overflows Integer, falls
                                    ' back to FundsLastValue_Buy.
                                    Dim AmountX As Integer
                                    Try
                                        AmountX = CInt(ResponseData.Substring(iM + BaseLenth, 12))
                                    Catch ex As Exception
                                        AmountX = FundsLastValue_Buy
                                    End Try

                                    theSamanData.Amount = AmountX
                                    BaseLenth = BaseLenth + 12 'Amountd
                                ElseIf CodesV(Jx) = 6 Then 'Amount Affected
                                    Dim AmountX As Integer
                                    Try
                                        AmountX = CInt(ResponseData.Substring(iM + BaseLenth, 12))
                                    Catch ex As Exception
                                        AmountX = FundsLastValue_Buy
                                    End Try
                                    theSamanData.AffectedAmount = AmountX
                                    BaseLenth = BaseLenth + 12 'Amountd
                                ElseIf CodesV(Jx) = 11 Then
                                    theSamanData.SNumber = ResponseData.Substring(iM + BaseLenth, 6)
                                    BaseLenth = BaseLenth + 6 'Amountd
                                ElseIf CodesV(Jx) = 12 Then
                                    ' Field 12 reads four characters as the time but moves the
                                    ' offset by six.
                                    theSamanData.Time = ResponseData.Substring(iM + BaseLenth, 4)
                                    BaseLenth = BaseLenth + 4 + 2 'Amountd
                                ElseIf CodesV(Jx) = 13 Then
                                    theSamanData.Date = ResponseData.Substring(iM + BaseLenth, 4)
                                    BaseLenth = BaseLenth + 4 + 0 'Amountd
                                ElseIf CodesV(Jx) = 25 Then
                                    BaseLenth = BaseLenth + 4 + 0 'Amountd
                                ElseIf CodesV(Jx) = 37 Then
                                    ' Fixed-width text fields: 24 hex characters give a 12-byte
                                    ' RRN, 12 give a 6-byte trace number, and 16 give an 8-byte
                                    ' terminal ID.
                                    theSamanData.RRN = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth, 24)))
                                    BaseLenth = BaseLenth + 24 'Amountd
                                ElseIf CodesV(Jx) = 38 Then
                                    theSamanData.TraceNumber = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth, 12)))
                                    BaseLenth = BaseLenth + 12 'Amountd
                                ElseIf CodesV(Jx) = 39 Then
                                    ' Field 39 holds the reply code as two encoded text bytes.
                                    ' Codes 15 and 17 stop the walk at once because the polling
                                    ' loops act on them without needing later fields.
                                    theSamanData.ResponseCode = CInt(FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth, 4))))
                                    If theSamanData.ResponseCode = 15 Or theSamanData.ResponseCode = 17 Then
                                        Exit For
                                    Else
                                        BaseLenth = BaseLenth + 4
                                    End If
                                ElseIf CodesV(Jx) = 41 Then
                                    theSamanData.TerminalID = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth, 16)))
                                    BaseLenth = BaseLenth + 16 'Amountd
                                ElseIf CodesV(Jx) = 43 Then
                                    theSamanData.TerminalID = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth, 16)))
                                    BaseLenth = BaseLenth + 16 'TerminalID 
                                ElseIf CodesV(Jx) = 46 Or CodesV(Jx) = 44 Then
                                    ' Variable fields start with four characters read as a decimal
                                    ' byte count, doubled to hex characters; "0021" gives 42.
                                    ' Non-numeric prefixes throw into the inner catch, which sets
                                    ' -1.
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    ' A 21-byte value is taken as the date-time text, and Date_Fa
                                    ' is built from two slices of it with StringPool fragments
                                    ' removed. A 14-byte value is taken as the card number.
                                    If J = 42 Then
                                        theSamanData.Date_Fa = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, 20).Replace(StringPool.GetString(14208), ""))) & (FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 24 + 6, 16).Replace(StringPool.GetString(14213), "")))).Substring(0, 4)
                                        theSamanData.DateAndTime = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J)))
                                    ElseIf J = 28 Then
                                        theSamanData.CardNumber = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J)))
                                    End If

                                    BaseLenth = BaseLenth + J + 4
                                ElseIf CodesV(Jx) = 47 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    If J = 128 Then
                                        theSamanData.CardNumberFull = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J)))
                                    End If
                                    BaseLenth = BaseLenth + J + 4
                                ElseIf CodesV(Jx) = 48 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    BaseLenth = BaseLenth + J + 4
                                ElseIf CodesV(Jx) = 49 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    ' Field 49 moves past its length prefix only, not its value.
                                    BaseLenth = BaseLenth + 4
                                ElseIf CodesV(Jx) = 54 Or CodesV(Jx) = 45 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    theSamanData.Amount = CInt(FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J))))
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 60 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 61 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 62 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    theSamanData.CardNumber = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J)))
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 63 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    theSamanData.CardNumberFull = FieldEncoding.GetString(GetBytes(ResponseData.Substring(iM + BaseLenth + 4, J)))
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 56 Then
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    BaseLenth = BaseLenth + J + 4 'FarsCap
                                ElseIf CodesV(Jx) = 64 Then
                                    ' Field 64 ends the walk.
                                    Exit For
                                Else
                                    ' Unlisted fields are assumed to be length-prefixed and are
                                    ' skipped.
                                    Dim J As Integer = ResponseData.Substring(iM + BaseLenth, 4) * 2
                                    BaseLenth = BaseLenth + J + 4
                                End If
                            Else
                                Exit For
                            End If
                        Catch ex As Exception
                            ex.Source = "PosResponseEz1063-CodesV" & ResponseData
                            ErrorLogger.LogException(ex, False)
                            theSamanData.ResponseCode = -1
                            Exit For
                        End Try
                    Next
                    ' Only the first frame whose bitmap begins with field 3 is parsed, even if
                    ' more frames follow.
                    Exit For
                End If
            Next

            ' When only one of the two amount fields arrived, it is copied into the other.
            If theSamanData.Amount = 0 AndAlso theSamanData.AffectedAmount > 0 Then
                theSamanData.Amount = theSamanData.AffectedAmount
            ElseIf theSamanData.AffectedAmount = 0 AndAlso theSamanData.Amount > 0 Then
                theSamanData.AffectedAmount = theSamanData.Amount
            End If


            ' A code missing from Rows gets a no-answer text for -1 or an invalid-code text
            ' otherwise. Codes in the table beyond the English list still get Nothing as
            ' ResponseEn.
            Dim indexd As Integer = Rows.FindIndex(Function(a) a.Code = theSamanData.ResponseCode)
            If Not indexd = -1 Then
                theSamanData.ResponseFa = Rows(indexd).PersianText
                theSamanData.ResponseEn = Rows(indexd).EnglishText
            Else
                If theSamanData.ResponseCode = -1 Then
                    theSamanData.ResponseFa = "پاسخی از بانک مرکزی دریافت نشد"
                    theSamanData.ResponseEn = StringPool.GetString(380)
                Else
                    theSamanData.ResponseFa = "کد پاسخ بانک مرکزی نامعتبر است"
                    theSamanData.ResponseEn = StringPool.GetString(380)
                End If

            End If
        Catch ex As Exception
            theSamanData.ResponseCode = 100
            theSamanData.ResponseFa = "نامعتبر"
            theSamanData.ResponseEn = StringPool.GetString(380)
            Dim NE As String = ""
            Try
                If Not byteArray Is Nothing Then
                    For k As Integer = 0 To byteArray.Length - 1
                        NE = NE & byteArray(k) & StringPool.GetString(2812)
                    Next
                End If
            Catch exx As Exception

            End Try

            ex.Source = "CodeRowPosSAMAN1126-Inner-" & ResponseData & StringPool.GetString(2862) & NE
            ErrorLogger.LogException(ex, False)
        End Try
        Return theSamanData
    End Function


    ''' <summary>
    ''' Retail-style CBC-MAC: DES in CBC mode with a zero IV and zero padding, keeping only the last
    ''' cipher block. A 20-byte message is padded to 24, and the copy starts at (24 / 8 - 1) * 8 =
    ''' 16. On failure, such as a key DES rejects, the error is logged and Nothing is returned.
    ''' </summary>
    Public Shared Function CalculateMAC(ByVal mpk As Byte(), ByVal message As Byte()) As Byte()
        Dim bufferMac As Byte() = Nothing
        Try
            Dim Des As New System.Security.Cryptography.DESCryptoServiceProvider()
            Des.Padding = System.Security.Cryptography.PaddingMode.Zeros
            Des.Key = mpk
            Des.IV = New Byte(7) {}
            Des.Mode = System.Security.Cryptography.CipherMode.CBC
            ' The key and zero IV are passed directly to CreateEncryptor. With Zeros padding, a
            ' message already a multiple of eight bytes gets no extra block.
            Dim messageEnc As Byte() = Des.CreateEncryptor(mpk, New Byte(7) {}).TransformFinalBlock(message, 0, message.Length)
            bufferMac = New Byte(7) {}
            Array.Copy(messageEnc, CInt(((messageEnc.Length / 8) - 1) * 8), bufferMac, 0, 8)
            Return bufferMac
        Catch exx As Exception
            exx.Source = "PosSə³Ø³CalculateMac"
            ErrorLogger.LogException(exx, True)
            Return bufferMac
        End Try
    End Function
    ''' <summary>
    ''' Writes the first Count bytes as two uppercase hex digits each; for example, {10, 255} gives
    ''' "0AFF". If Count exceeds the array, the error is logged and the digits built so far are
    ''' returned.
    ''' </summary>
    Private Function ByteHex(ByVal byteArray As Byte(), ByVal Count As Integer) As String
        Dim Str As New System.Text.StringBuilder(byteArray.Length * 2)
        Try
            For i As Integer = 0 To Count - 1
                If Hex(byteArray(i)).Length = 1 Then
                    Str.Append("0" & Hex(byteArray(i)))
                Else
                    Str.Append(Hex(byteArray(i)))
                End If
            Next
        Catch exx As Exception
            exx.Source = "PosSə³Ø³ByteToHex"
            ErrorLogger.LogException(exx, True)
        End Try
        Return Str.ToString
    End Function


    ''' <summary>
    ''' Never blocks: it returns "" when nothing is waiting and otherwise reads only the bytes
    ''' already buffered. Code page 28591 maps each byte to one character of the same value.
    ''' </summary>
    Private Function ReadSerialRaw() As String
        Dim count As Integer = SamanPort.BytesToRead
        If count <= 0 Then Return ""
        Dim buffer As Byte() = New Byte(count - 1) {}
        Dim read As Integer = SamanPort.Read(buffer, 0, count)
        Return System.Text.Encoding.GetEncoding(28591).GetString(buffer, 0, read)
    End Function

    ''' <summary>
    ''' Waits up to six 200 ms sleeps, about 1.2 seconds, for FaString to become non-empty. It then
    ''' reports code 100 either way, unless a result was already raised.
    ''' </summary>
    Private Sub A_CallHosrtsTimeout()
        Dim HostTime As Integer = 0
        Do
            System.Threading.Thread.Sleep(200)
            If Not FaString = "" Then Exit Do
            HostTime = HostTime + 1
        Loop While HostTime <= 5
        Dim theSamanData1 As New CalraRel.POS.POS.POSResponseData
        theSamanData1.ResponseCode = 100
        theSamanData1.ResponseFa = StringPool.GetString(2921)
        theSamanData1.ResponseEn = StringPool.GetString(380)
        If Not AllRespComing Then
            RaiseEvent POSResponse(theSamanData1)
            AllRespComing = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on the serial port's event thread and reports the error type as code 100. Once it has
    ''' reported, AllRespComing suppresses the request's own later result, while the request's loop
    ''' keeps running until its own exit.
    ''' </summary>
    Private Sub SamanPort_ErrorReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialErrorReceivedEventArgs) Handles SamanPort.ErrorReceived
        Dim theSamanData1 As New CalraRel.POS.POS.POSResponseData
        theSamanData1.ResponseCode = 100
        theSamanData1.ResponseFa = e.EventType.ToString
        theSamanData1.ResponseEn = "Serial port error: " & e.EventType.ToString
        If Not AllRespComing Then
            RaiseEvent POSResponse(theSamanData1)
            AllRespComing = True
        End If
    End Sub
    ''' <summary>
    ''' Releases the connection for the current transport. Exceptions such as a Nothing serial port
    ''' are logged rather than thrown.
    ''' </summary>
    Public Sub PortClose()
        Try
            If ThePortType = _PortType.LAN Then
                If mmtSocket IsNot Nothing Then
                    mmtSocket.Close()
                    mmtSocket.Dispose()
                End If
            Else

                SamanPort.Close()
                SamanPort.Dispose()
            End If

        Catch ex As Exception
            ex.Source = "ContraziClosePort"
            ErrorLogger.LogException(ex, False)
        End Try

    End Sub

    ''' <summary>
    ''' Sends a bill payment with the bill code and payment code, then waits, acknowledges and
    ''' reports exactly like Inquiry_SSP1126, finishing with Port_Dispose and PortClose.
    ''' </summary>
    Public Sub PayBill_SSP1126(ByVal BillCode As Long, ByVal PayBillCode As Long, ByVal _PrintTitle As String(), ByVal _PrintText As String())
        Dim Retur As String = ""
        Dim CC As Boolean = False
        Dim ReceiveByteArray As Byte() = Nothing
        Try
            AllRespComing = False
            ' This local list has the same name as the response-table field but hides it only
            ' inside this method. ParseResponse still uses the field.
            Dim Rows As New List(Of PrintLine)
            ' _PrintText must be at least as long as _PrintTitle, since texts are read at each
            ' title's index.
            For i = 0 To _PrintTitle.Length - 1
                Dim R As PrintLine
                R.Title = _PrintTitle(i)
                R.Text = _PrintText(i)
                Rows.Add(R)
            Next


            ' Both codes are sent as their decimal text, hex-encoded with the two-digit byte-count
            ' prefix.
            Dim M_BillCode As String = BitConverter.ToString(FieldEncoding.GetBytes(CStr(BillCode))).Replace("-", "")
            M_BillCode = (M_BillCode.Length / 2).ToString("00") & M_BillCode

            Dim M_P_BillCode As String = BitConverter.ToString(FieldEncoding.GetBytes(CStr(PayBillCode))).Replace("-", "")
            M_P_BillCode = (M_P_BillCode.Length / 2).ToString("00") & M_P_BillCode

            'Count Configures
            Dim M As String = ""


            M = StringPool.GetString(1433) & Rows.Count

            For Each Row As PrintLine In Rows
                If (Row.Title Is Nothing OrElse Row.Title = "") Or (Row.Text Is Nothing OrElse Row.Text = "") Then
                    M = M & StringPool.GetString(13477)
                Else
                    M = M & StringPool.GetString(13482)
                End If
                M = M & StringPool.GetString(13482)
                If Not Row.Title Is Nothing AndAlso Not Row.Title = "" Then
                    Dim M_Title As EncodedField
                    M_Title.Value = BitConverter.ToString(FieldEncoding.GetBytes(Row.Title)).Replace("-", "")
                    M_Title.LengthPrefix = BitConverter.ToString(FieldEncoding.GetBytes(Row.Title.Length.ToString(StringPool.GetString(13487)))).Replace("-", "")
                    M = M & M_Title.LengthPrefix & M_Title.Value
                End If
                If Not Row.Text Is Nothing AndAlso Not Row.Text = "" Then
                    Dim M_Value As EncodedField
                    M_Value.Value = BitConverter.ToString(FieldEncoding.GetBytes(Row.Text)).Replace("-", "")
                    M_Value.LengthPrefix = BitConverter.ToString(FieldEncoding.GetBytes(Row.Text.Length.ToString(StringPool.GetString(13487)))).Replace("-", "")
                    M = M & M_Value.LengthPrefix & M_Value.Value
                End If
            Next


            M = (M.Length / 2).ToString("00") & M


            Dim M2 As String = StringPool.GetString(14273)


            ' As in the inquiry, the timestamp comes from the system clock, not from NowDate and
            ' NowTime.
            Dim And_Time As String = Now.Hour.ToString(StringPool.GetString(13151)) & Now.Minute.ToString(StringPool.GetString(13151)) & StringPool.GetString(13151) & Now.Date.Month.ToString(StringPool.GetString(13151)) & Now.Date.Day.ToString(StringPool.GetString(13151))

            Dim ReAckCode As Boolean = True
            ' This assignment replaces the value set a few lines above, so this StringPool value
            ' is the message type sent.
            M2 = StringPool.GetString(14306)


            ' Frame order: header, message type, timestamp, then the bill code and payment code
            ' fields. The MAC placement is the same as in the inquiry.
            Retur = StringPool.GetString(13156) & M2 & StringPool.GetString(13165) & And_Time & StringPool.GetString(14339) & M_BillCode & M_P_BillCode
            Dim signedMessage As Byte() = GetBytes(Retur & StringPool.GetString(13196))
            Dim messageBytes As Byte() = GetBytes(Retur)
            Dim macSignature As Byte() = CalculateMAC(MacKey, messageBytes)
            Dim macStart As Integer = signedMessage.Length - 8 'M5 End Module
            Dim macEnd As Integer = signedMessage.Length - 1 'M5 End Module

            For iM5 = macStart To macEnd
                signedMessage(iM5) = macSignature(iM5 - signedMessage.Length + 8)
            Next
            bankMacText = ByteHex(macSignature, 8)

            If ThePortType = _PortType.LAN Then
                If mmtSocket IsNot Nothing Then
                    If mmtSocket.Connected Then mmtSocket.Close()
                End If

                mmtSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, System.Net.Sockets.ProtocolType.Tcp)
                mmtSocket.ReceiveBufferSize = 1000

                Dim result As IAsyncResult = mmtSocket.BeginConnect(EP, Nothing, Nothing)

                CC = result.AsyncWaitHandle.WaitOne(4000, True)
            Else
                SamanPort.Open()
                SamanPort.DiscardInBuffer()
                SamanPort.DiscardOutBuffer()

            End If


            If (ThePortType = _PortType.Serial AndAlso SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso CC AndAlso mmtSocket.Connected) Then
                If ThePortType = _PortType.LAN Then
                    mmtSocket.Send(signedMessage, signedMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 

                    ReceiveByteArray = New [Byte](mmtSocket.ReceiveBufferSize - 1) {}
                Else

                    SamanPort.Write(signedMessage, 0, signedMessage.Length)
                    System.Threading.Thread.Sleep(200)
                End If
                WaitForSend = True

                Dim pollDelay As Integer = 300
                ' Same 33-poll idle budget and the same reply handling as in Inquiry_SSP1126.
                Dim maxPolls As Integer = 10000 / pollDelay
                Dim iM As Integer = 0
                Dim theSamanData As New CalraRel.POS.POS.POSResponseData
                While WaitForSend
                    Try

                        Threading.Thread.Sleep(pollDelay)
                        Dim B As String
                        If ThePortType = _PortType.Serial Then


                            B = ReadSerialRaw()


                            If Not B = "" Then 'برای مطمئن شدن 
                                Threading.Thread.Sleep(pollDelay)
                                Dim moreData As String = ReadSerialRaw()
                                If Not moreData = "" Then
                                    B = B & moreData
                                End If
                            End If
                        End If

                        If (ThePortType = _PortType.Serial AndAlso Not SamanPort.IsOpen) Or (ThePortType = _PortType.LAN AndAlso Not mmtSocket.Connected) Then

                            WaitForSend = False
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If


                        If (ThePortType = _PortType.Serial AndAlso B.Length > 0) Or (ThePortType = _PortType.LAN AndAlso mmtSocket.Available <> 0) Then
                            If ThePortType = _PortType.LAN Then
                                System.Array.Clear(ReceiveByteArray, 0, ReceiveByteArray.Length)
                                mmtSocket.Receive(ReceiveByteArray, ReceiveByteArray.Length, System.Net.Sockets.SocketFlags.None)
                            Else
                                ReceiveByteArray = System.Text.Encoding.GetEncoding(28591).GetBytes(B)
                            End If


                            Dim RC As String = ByteHex(ReceiveByteArray, ReceiveByteArray.Length)


                            Dim Starter As String = ""
                            For i As Integer = RC.Length - 1 To 0 Step -1
                                If CStr(RC(i)) = "0" Then
                                    Starter = Starter & "0"
                                Else
                                    If Not Starter = "" Then
                                        RC = RC.Replace(Starter, "")
                                    End If
                                    Exit For
                                End If
                            Next

                            Dim Response As CalraRel.POS.POS.POSResponseData = ParseResponse(RC, ReceiveByteArray)

                            If Response.ResponseCode = 15 Then 'Device is Busy
                                iM = 0
                                theSamanData = New CalraRel.POS.POS.POSResponseData
                                maxPolls = 120000 / pollDelay
                            ElseIf Response.ResponseCode = 17 Then
                                iM = 0

                                theSamanData.ResponseCode = 0
                                If Not Response.Date Is Nothing Then theSamanData.Date = Response.Date
                                If Not Response.Time Is Nothing Then theSamanData.Time = Response.Time

                                If Not AllRespComing Then
                                    RaiseEvent POSResponse(theSamanData)
                                    AllRespComing = True
                                End If

                                Exit While
                            ElseIf Response.ResponseCode = -1 Then
                                iM = 0
                                'Continue
                            Else

                                iM = 0

                                Dim ACK_Code As String
                                If Not Response.Time Is Nothing AndAlso Response.Time.Length >= 4 Then
                                    ACK_Code = Response.Time
                                Else
                                    ACK_Code = NowTime.ToString("00")
                                End If
                                ACK_Code = ACK_Code & StringPool.GetString(13151) & If(Response.Date Is Nothing, NowDate.ToString.Substring(4), Response.Date)


                                Retur = StringPool.GetString(13229) & ACK_Code & StringPool.GetString(13178) & BitConverter.ToString(FieldEncoding.GetBytes(Response.TerminalID)).Replace("-", "")
                                Dim signedAckMessage As Byte() = GetBytes(Retur & bankMacText)
                                Dim ackMessageBytes As Byte() = GetBytes(Retur)
                                Dim ackMacSignature As Byte() = CalculateMAC(MacKey, ackMessageBytes)
                                Dim ackMacStart As Integer = signedAckMessage.Length - 8 'M5 End Module
                                Dim ackMacEnd As Integer = signedAckMessage.Length - 1 'M5 End Module

                                For iM51 = ackMacStart To ackMacEnd
                                    signedAckMessage(iM51) = ackMacSignature(iM51 - signedAckMessage.Length + 8)
                                Next
                                Dim bytesSent As Integer = signedAckMessage.Length


                                If ThePortType = _PortType.LAN Then

                                    If Not Response.ResponseCode = 98 Then bytesSent = mmtSocket.Send(signedAckMessage, signedAckMessage.Length, System.Net.Sockets.SocketFlags.None) 'Command M5 
                                Else
                                    If Not Response.ResponseCode = 98 Then SamanPort.Write(signedAckMessage, 0, signedAckMessage.Length)

                                    theSamanData = Response
                                End If
                                If Response.ResponseCode = 0 Then
                                    maxPolls = 10000 / pollDelay
                                    WaitVal = True
                                    If bytesSent = signedAckMessage.Length Then
                                        theSamanData = Response
                                    Else
                                        Dim TheOut As New CalraRel.POS.POS.POSResponseData
                                        TheOut.ResponseCode = 100
                                        ' Unlike the inquiry, the late-answer result keeps the
                                        ' approval's RRN so the caller can look the payment up.
                                        TheOut.RRN = Response.RRN
                                        TheOut.ResponseFa = "پاسخ از دستگاه پرداخت دیر رسید . لطفا وضعیت دریافت پاسخ استعلام را از طریق تایید تراکنش ها بررسی کنید"
                                        TheOut.ResponseEn = "POS answer was late , please check later"
                                        Try
                                            Throw New Exception("Real Not Give an answer")
                                        Catch ex As Exception
                                            ex.Source = StringPool.GetString(13361)
                                            ErrorLogger.LogException(ex, False)
                                        End Try

                                        If Not AllRespComing Then
                                            RaiseEvent POSResponse(TheOut)
                                            AllRespComing = True
                                        End If
                                        Exit While
                                    End If
                                Else
                                    Try
                                        If Not Response.ResponseCode = 98 Then
                                            Throw New Exception(StringPool.GetString(10643) + Response.ResponseCode.ToString())
                                        End If
                                    Catch ex As Exception
                                        ErrorLogger.LogException(ex, False)
                                    End Try
                                    theSamanData = New CalraRel.POS.POS.POSResponseData

                                    If Not AllRespComing Then
                                        RaiseEvent POSResponse(Response)
                                        AllRespComing = True
                                    End If
                                    Exit While

                                End If


                            End If

                        End If

                        iM = iM + 1
                        If iM > maxPolls Then
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پاسخ از دستگاه پرداخت دیر رسید . لطفا وضعیت دریافت پاسخ استعلام را از طریق تایید تراکنش ها بررسی کنید"
                            ThePOSData.ResponseEn = "POS answer was late , please check later"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                            Exit While
                        End If


                    Catch ex As Exception
                        WaitForSend = False
                        If Not ex.Message = "Connecting Wait" Then
                            If Not ex.Message = "Buffer Empty" Then
                                ex.Source = StringPool.GetString(13396)
                                ErrorLogger.LogException(ex, False)
                            End If
                            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                            ThePOSData.ResponseCode = 100
                            ThePOSData.ResponseFa = "پورت سنکرون ارتباط با دستگاه پرداخت وصل نیست"
                            ThePOSData.ResponseEn = "POS port is not active or connected"
                            If Not AllRespComing Then
                                RaiseEvent POSResponse(ThePOSData)
                                AllRespComing = True
                            End If
                        End If

                    End Try
                End While
            Else
                Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
                ThePOSData.ResponseCode = 100
                ThePOSData.ResponseFa = "اتصال به درگاه برقرار نشد- لطفا کمی بعد مجددا تلاش کنید"
                ThePOSData.ResponseEn = "Connecting to POS failed"
                If Not AllRespComing Then
                    RaiseEvent POSResponse(ThePOSData)
                    AllRespComing = True
                End If
            End If
        Catch ex As Exception
            ex.Source = StringPool.GetString(13431)
            ErrorLogger.LogException(ex, False)
            Dim ThePOSData As New CalraRel.POS.POS.POSResponseData
            ThePOSData.ResponseCode = 100
            ThePOSData.ResponseFa = "خطای داخلی"
            ThePOSData.ResponseEn = StringPool.GetString(380)
            If Not AllRespComing Then
                RaiseEvent POSResponse(ThePOSData)
                AllRespComing = True
            End If
        End Try
        Dim Disposed = Me.Port_Dispose()
        Me.PortClose()
    End Sub

    ''' <summary>
    ''' Stored in ThePortType by the constructors; it decides every transport branch.
    ''' </summary>
    Public Enum _PortType As Integer
        Serial = 0
        LAN = 1
    End Enum

    ''' <summary>
    ''' Value holds a field's encoded bytes as hex. LengthPrefix is only filled for print rows,
    ''' where it holds the encoded character count.
    ''' </summary>
    Private Structure EncodedField
        Public Value As String
        Public LengthPrefix As String
    End Structure

    ''' <summary>
    ''' One row of the response table in Rows.
    ''' </summary>
    Private Structure ResponseMessage
        Public Code As Integer
        Public PersianText As String
        Public EnglishText As String
    End Structure

    ''' <summary>
    ''' One print line; a row missing either part is encoded with the alternate markers in the print
    ''' block.
    ''' </summary>
    Private Structure PrintLine
        Public Title As String
        Public Text As String
    End Structure
End Class
