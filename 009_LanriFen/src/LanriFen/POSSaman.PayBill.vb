' Sends one bill-payment request to a POS device over TCP or a serial port and reports the result
' through the POSResponse event. PayBill_SSP1126 builds the request as a hex string from fixed
' codes, the current time and the two length-prefixed codes, then converts it to bytes. The last 8
' bytes of that frame are replaced with a MAC computed over the frame without its trailer. It then
' polls the link every 300 ms and hands each received block to _AnalysisOfResponse; most results
' are answered with a MAC-signed acknowledgment frame before the loop ends or keeps waiting. The
' ReadData flag keeps a call to at most one POSResponse event, and the port is disposed and closed
' once the exchange ends.
Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports System.IO
Imports LanriFen.POS.POS
Imports System.IO.Ports
Imports OnBarcode.Barcode
Imports System.Threading

Namespace LanriFen
Partial Public Class POSSaman


#Region "Declarations"

    ''' <summary>
    ''' Chooses the branch at each step of PayBill_SSP1126: LAN uses PosSocket and remoteEP, and
    ''' Serial uses _serialPort; any other value fails the link check and reports that the device
    ''' could not be reached.
    ''' </summary>
    Private _CommunicationType As _PortType
    Private ASCIIEncoder As Encoding
    ''' <summary>
    ''' Hex text of the request's 8-byte MAC. It is appended as the acknowledgment frame's trailer,
    ''' and the last 8 bytes of that frame are then overwritten with a fresh MAC.
    ''' </summary>
    Private MACS As String
    ''' <summary>
    ''' Key that CalculateMAC uses for both the request frame and the acknowledgment frame.
    ''' </summary>
    Private _Key As Byte()
    Private PosSocket As Socket
    ''' <summary>
    ''' Once-only guard. It is cleared at the start of each call and set right after each
    ''' RaiseEvent, so later failure paths in the same call stay silent.
    ''' </summary>
    Private ReadData As Boolean
    ''' <summary>
    ''' Keeps the receive loop running; within this method it is set False only when the link drops
    ''' or an exception is caught inside the loop.
    ''' </summary>
    Private ReceiveOver As Boolean
    Private WithEvents _serialPort As SerialPort

#End Region

#Region "Messages"

    ''' <summary>
    ''' پرداخت قبض
    ''' </summary>
    Public Sub PayBill_SSP1126(ByVal BillCode As Long, ByVal PayBillCode As Long, ByVal _PrintTitle As String(), _PrintText As String())
        Try
            ReadData = False
            Dim _Message As String = ""
            Dim PrintsData As New List(Of PrintType)
            For Printcount As Integer = 0 To _PrintTitle.Length - 1
                Dim Print As PrintType
                Print.PrintTitle = _PrintTitle(Printcount)
                Print.PrintText = _PrintText(Printcount)
                PrintsData.Add(Print)
            Next

            ' The Long is converted implicitly to its decimal text, hex-encoded and prefixed with
            ' its byte count as two decimal digits. For example, 12345 gives "3132333435", which
            ' is 10 hex characters and 5 bytes, so the field becomes "053132333435". A Long has at
            ' most 20 characters, so the prefix never exceeds two digits.
            Dim BillCodeLengthString As String = BitConverter.ToString(ASCIIEncoder.GetBytes(BillCode)).Replace("-", "")
            Dim BillCodeLengthLength As Double = BillCodeLengthString.Length / 2
            BillCodeLengthString = BillCodeLengthLength.ToString("00") & BillCodeLengthString

            Dim PayBillCodeLengthString As String = BitConverter.ToString(ASCIIEncoder.GetBytes(PayBillCode)).Replace("-", "")
            Dim PayBillCodeLengthLength As Double = PayBillCodeLengthString.Length / 2
            PayBillCodeLengthString = PayBillCodeLengthLength.ToString("00") & PayBillCodeLengthString

            Dim BilllineString As String = ""
            BilllineString = cmdx1 & PrintsData.Count
            For Each _Value In PrintsData
                If (_Value.PrintTitle Is Nothing OrElse _Value.PrintTitle = "") Or (_Value.PrintText Is Nothing OrElse _Value.PrintText = "") Then
                    BilllineString &= cmdx1.Substring(0, cmdx1.Length - 1)
                Else
                    BilllineString &= cmdx1.Substring(0, cmdx1.Length - 1)
                End If
                BilllineString &= Chr(40)
                If Not _Value.PrintTitle Is Nothing AndAlso _Value.PrintTitle <> "" Then
                    Dim _TitleHex As PrintHexType
                    _TitleHex.ValueString = BitConverter.ToString(ASCIIEncoder.GetBytes(_Value.PrintTitle)).Replace("-", "")
                    Dim _LengthLength As Integer = _Value.PrintTitle.Length
                    _TitleHex.LengthString = BitConverter.ToString(ASCIIEncoder.GetBytes(_LengthLength.ToString("00"))).Replace("-", "")
                    BilllineString &= _TitleHex.LengthString & _TitleHex.ValueString
                End If
                If Not _Value.PrintText Is Nothing AndAlso _Value.PrintText <> "" Then
                    Dim _TextHex As PrintHexType
                    _TextHex.ValueString = BitConverter.ToString(ASCIIEncoder.GetBytes(_Value.PrintText)).Replace("-", "")
                    Dim _LengthLength As Integer = _Value.PrintText.Length
                    _TextHex.LengthString = BitConverter.ToString(ASCIIEncoder.GetBytes(_LengthLength.ToString("00"))).Replace("-", "")
                    BilllineString &= _TextHex.LengthString & _TextHex.ValueString
                End If
            Next

            Dim BilllineStringLengthLength As Double = BilllineString.Length / 2
            BilllineString = BilllineStringLengthLength.ToString("00") & BilllineString

            Dim _CMD As String = ""
            ' Format is HHmm, then "00", then MMdd. For example, 14:05 on 9 March gives
            ' "1405000309".
            Dim _Date As String = Now.Hour.ToString("00") & Now.Minute.ToString("00") & "00" & Now.Date.Month.ToString("00") & Now.Date.Day.ToString("00")

            If True Then
                _CMD = cmdx1

                _Message = SendCode0 & "20" & "81" & _CMD & _Date & BillCodeLengthString & PayBillCodeLengthString
            Else
                _Message = SendCode0 & "20" & "81" & _CMD & _Date & BilllineString & BillCodeLengthString & PayBillCodeLengthString
            End If


            ' The sent frame is the message plus the SendCode2 trailer, but the MAC is computed
            ' over the message alone. The loop then copies the MAC's first 8 bytes into the
            ' frame's last 8 positions, so the trailer's hex must cover at least 8 bytes or the
            ' MAC would overwrite message bytes.
            Dim SendMessage As Byte() = ConvertHexStringToByteArray(_Message & SendCode2)
            Dim _Data As Byte() = ConvertHexStringToByteArray(_Message)
            Dim _MAC As Byte() = CalculateMAC(_Key, _Data)
            For _Ind As Integer = SendMessage.Length - 8 To SendMessage.Length - 1
                SendMessage(_Ind) = _MAC(_Ind - SendMessage.Length + 8)
            Next

            MACS = ConvertByteArrayToHexString(_MAC, 8)

            Dim asyncResult As IAsyncResult
            Dim success As Boolean

            ' Any socket left connected from an earlier call is closed, and a new one is created.
            ' If the connect does not finish within 4000 ms, success stays False and the link
            ' check below fails.
            If _CommunicationType = _PortType.LAN Then
                If Not PosSocket Is Nothing Then
                    If PosSocket.Connected Then
                        PosSocket.Close()
                    End If

                End If
                PosSocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                PosSocket.ReceiveBufferSize = 1000
                asyncResult = PosSocket.BeginConnect(remoteEP, Nothing, Nothing)
                success = asyncResult.AsyncWaitHandle.WaitOne(4000, True)

            Else
                ' Open throws if the port is already open; the outer Catch turns that into a code
                ' 100 response. Both buffers are discarded so stale bytes are not read as the
                ' reply.
                _serialPort.Open()
                _serialPort.DiscardInBuffer()
                _serialPort.DiscardOutBuffer()
            End If

            ' The serial test needs only an open port. The LAN test needs the connect to have
            ' completed in time and the socket to report Connected.
            If (_CommunicationType = _PortType.Serial AndAlso _serialPort.IsOpen) Or (_CommunicationType = _PortType.LAN AndAlso success AndAlso PosSocket.Connected) Then


                Dim bt As Byte()
                Dim _InStr As String

                If _CommunicationType = _PortType.LAN Then
                    Dim ss As Integer = PosSocket.Send(SendMessage, SendMessage.Length, SocketFlags.None)
                    ' Receive buffer sized to ReceiveBufferSize (1000 bytes). It is cleared before
                    ' each Receive, so unused trailing positions stay zero and are included in the
                    ' hex passed to _AnalysisOfResponse.
                    bt = New Byte(PosSocket.ReceiveBufferSize - 1) {}
                Else
                    _serialPort.Write(SendMessage, 0, SendMessage.Length)
                    Thread.Sleep(200)
                End If


                ReceiveOver = True

                Dim Delay As Integer = 300
                ' Integer conversion rounds 33.33 to 33, so about 33 idle polls of at least 300 ms
                ' each, roughly 10 s, are allowed before the timeout fires.
                Dim Count As Integer = 10000 / Delay
                Dim Counter As Integer
                Dim _ResponseData1 As New POSResponseData
                While ReceiveOver = True
                    Try
                        Thread.Sleep(Delay)
                        Dim _InStrts As String

                        If _CommunicationType = _PortType.Serial Then
                            ' A non-empty read is followed by a second read one Delay later, and
                            ' the two are joined so a reply split across reads is analysed as one
                            ' block.
                            _InStr = ReadSerialRaw()
                            If _InStr <> "" Then
                                Thread.Sleep(Delay)
                                _InStrts = ReadSerialRaw()


                                If _InStrts <> "" Then
                                    _InStr += _InStrts
                                End If

                            End If
                        End If



                        ' A closed serial port or a disconnected socket ends the loop at once with
                        ' a code 100 response rather than waiting for the timeout.
                        If (_CommunicationType = _PortType.Serial AndAlso Not _serialPort.IsOpen) Or (_CommunicationType = _PortType.LAN AndAlso Not PosSocket.Connected) Then
                            ReceiveOver = False
                            Dim _ResponseData0 As New POSResponseData
                            _ResponseData0.ResponseCode = 100
                            _ResponseData0.ResponseFa = "در ارتباط با دستگاه خطایی رخ داده است!"
                            _ResponseData0.ResponseEn = "Error connectind device."
                            If Not ReadData Then
                                RaiseEvent POSResponse(_ResponseData0)
                                ReadData = True
                            End If

                            Exit While
                        End If

                        If (_CommunicationType = _PortType.Serial AndAlso _InStr.Length > 0) Or (_CommunicationType = _PortType.LAN AndAlso PosSocket.Available <> 0) Then
                            If _CommunicationType = _PortType.LAN Then
                                Array.Clear(bt, 0, bt.Length)
                                Dim ss As Integer = PosSocket.Receive(bt, bt.Length, SocketFlags.None)
                            Else
                                ' Code page 28591 maps each character 0–255 to a single byte of
                                ' the same value, so the serial text turns back into the bytes
                                ' received.
                                bt = Encoding.GetEncoding(28591).GetBytes(_InStr)
                            End If
                            Dim _ReVal As String = ConvertByteArrayToHexString(bt, bt.Length)
                            Dim str1 As String = ""

                            ' Collects the run of Chr(254) characters at the end of _ReVal. At the
                            ' first other character, Replace removes every occurrence of that run
                            ' from the string. If every character is Chr(254), the loop ends
                            ' without reaching the Else branch and nothing is removed.
                            For k As Integer = _ReVal.Length - 1 To 0 Step -1
                                If _ReVal(k) = Chr(254) Then
                                    str1 &= Chr(254)
                                Else
                                    If str1 <> "" Then
                                        _ReVal = _ReVal.Replace(str1, "")
                                    End If
                                    Exit For
                                End If
                            Next


                            Dim _ResponseData As POSResponseData = _AnalysisOfResponse(_ReVal, bt)

                            ' Code 15 clears any stored result, restarts the counter and extends
                            ' the allowance to 120000 / 300 = 400 polls, about 2 minutes.
                            If _ResponseData.ResponseCode = 15 Then

                                Counter = 0
                                _ResponseData1 = New POSResponseData

                                Count = 120000 / Delay
                            ElseIf _ResponseData.ResponseCode = 17 Then
                                Counter = 0

                                _ResponseData1.ResponseCode = 0
                                If Not _ResponseData.Date Is Nothing Then
                                    _ResponseData1.Date = _ResponseData.Date
                                End If

                                If Not _ResponseData.Time Is Nothing Then
                                    _ResponseData1.Time = _ResponseData.Time
                                End If

                                If Not ReadData Then
                                    RaiseEvent POSResponse(_ResponseData1)
                                    ReadData = True
                                End If

                                Exit While
                            ElseIf _ResponseData.ResponseCode = -1 Then
                                Counter = 0
                            Else
                                Counter = 0

                                Dim _Tm As String
                                ' Time comes from the response when it has at least 4 characters,
                                ' otherwise from CurrentTime. Date comes from the response,
                                ' otherwise from CurrentDate's text starting at index 4. Both are
                                ' joined with "00" in the same layout as the request.
                                If Not _ResponseData.Time Is Nothing AndAlso _ResponseData.Time.Length >= 4 Then
                                    _Tm = _ResponseData.Time
                                Else
                                    _Tm = CurrentTime.ToString("00")
                                End If
                                _Date = _Tm & "00" & If(_ResponseData.Date Is Nothing, CurrentDate.ToString().Substring(4), _ResponseData.Date)


                                _Message = SendCode0 & "20" & "98" & _Date & SendCode1 & BitConverter.ToString(ASCIIEncoder.GetBytes(_ResponseData.TerminalID)).Replace("-", "")



                                ' Acknowledgment frame with message code "98", SendCode1 and the
                                ' hex of the response's TerminalID. The MACS trailer gives it room
                                ' for the 8 MAC bytes written by the loop below.
                                SendMessage = ConvertHexStringToByteArray(_Message & MACS)
                                _Data = ConvertHexStringToByteArray(_Message)
                                _MAC = CalculateMAC(_Key, _Data)
                                For _Ind As Integer = SendMessage.Length - 8 To SendMessage.Length - 1
                                    SendMessage(_Ind) = _MAC(_Ind - SendMessage.Length + 8)
                                Next

                                ' _i starts at the frame length, so it matches when nothing is
                                ' sent (code 98) and on the serial path. On LAN it becomes the
                                ' byte count Socket.Send reports.
                                Dim _i As Integer = SendMessage.Length
                                If _CommunicationType = _PortType.LAN Then
                                    If _ResponseData.ResponseCode <> 98 Then
                                        _i = PosSocket.Send(SendMessage, SendMessage.Length, SocketFlags.None)
                                    End If
                                Else
                                    If _ResponseData.ResponseCode <> 98 Then
                                        _serialPort.Write(SendMessage, 0, SendMessage.Length)
                                    End If

                                    _ResponseData1 = _ResponseData

                                End If

                                ' For code 0, the timeout allowance is reset to 33 polls. If the
                                ' whole acknowledgment went out, the response is kept in
                                ' _ResponseData1 and the loop keeps waiting for a code 17 or the
                                ' timeout.
                                If _ResponseData.ResponseCode = 0 Then
                                    Count = 10000 / Delay
                                    WaitVal = True
                                    If _i = SendMessage.Length Then
                                        _ResponseData1 = _ResponseData
                                    Else


                                        ' A short send ends the exchange with code 100 and keeps
                                        ' the transaction's RRN. The exception is thrown and
                                        ' caught locally only so that EventLog receives an
                                        ' Exception object with its Source set.
                                        Dim _ResponseData2 As New POSResponseData
                                        _ResponseData2.ResponseCode = 100
                                        _ResponseData2.RRN = _ResponseData.RRN
                                        _ResponseData2.ResponseFa = "در ارتباط با دستگاه خطایی رخ داده است!"
                                        _ResponseData2.ResponseEn = "Error connectind device."
                                        Try
                                            Throw New Exception("مشکل در ارسال پیام تائید")
                                        Catch ex As Exception
                                            ex.Source = "VALTETEC-->POSSaman.vb-->PayBill_SSP1126"
                                            EventLog(ex, False)
                                        End Try

                                        If Not ReadData Then
                                            RaiseEvent POSResponse(_ResponseData2)
                                            ReadData = True
                                        End If
                                        Exit While
                                    End If
                                Else
                                    ' Any other code ends the exchange and is reported as
                                    ' received; it is logged unless the code is 98.
                                    Try
                                        If _ResponseData.ResponseCode <> 98 Then
                                            Throw New Exception("خطا در ارسال پاسخ تراکنش کد پاسخ: " & _ResponseData.ResponseCode.ToString)
                                        End If
                                    Catch ex As Exception
                                        EventLog(ex, False)
                                    End Try

                                    _ResponseData1 = New POSResponseData
                                    If Not ReadData Then
                                        RaiseEvent POSResponse(_ResponseData)
                                        ReadData = True
                                    End If
                                    Exit While

                                End If

                            End If
                        End If
                        ' The counter is reset to 0 whenever a block is analysed, so it counts
                        ' consecutive polls without data. For example, with Count = 33, the 34th
                        ' such poll reports code 100 and leaves the loop.
                        Counter += 1
                        If Counter > Count Then
                            Dim _ResponseData11 As New POSResponseData
                            _ResponseData11.ResponseCode = 100
                            _ResponseData11.ResponseFa = "در ارتباط با دستگاه خطایی رخ داده است!"
                            _ResponseData11.ResponseEn = "Error connectind device."
                            If Not ReadData Then
                                RaiseEvent POSResponse(_ResponseData11)
                                ReadData = True
                            End If
                            Exit While
                        End If

                    Catch ex As Exception
                        ' Clearing ReceiveOver makes this the last pass of the loop. After
                        ' logging, a code 100 response is raised unless one was already raised.
                        ReceiveOver = False
                        ' Matching is by exact message text. A forcibly closed connection is
                        ' logged and raises POSResponse. A timed-out connection raises it
                        ' without logging.
                        If Not ex.Message = "An existing connection was forcibly closed by the remote host" Then
                            If Not ex.Message = "A connection attempt failed because the connected party did not properly respond after a period of time, or established connection failed because connected host has failed to respond" Then
                                ex.Source = "VALTETEC-->POSSaman.vb-->PayBill_SSP1126"
                                EventLog(ex, False)
                            End If
                        Else
                            ex.Source = "VALTETEC-->POSSaman.vb-->PayBill_SSP1126"
                            EventLog(ex, False)
                        End If
                        Dim _ResponseData3 As New POSResponseData
                        _ResponseData3.ResponseCode = 100
                        _ResponseData3.ResponseFa = "در ارتباط با دستگاه خطایی رخ داده است!"
                        _ResponseData3.ResponseEn = "Error connectind device."
                        If Not ReadData Then
                            RaiseEvent POSResponse(_ResponseData3)
                            ReadData = True
                        End If
                    End Try


                End While

            Else
                ' Reached when the port could not be opened or the TCP connect failed or timed out
                ' within 4000 ms.
                Dim _ResponseData As New POSResponseData
                _ResponseData.ResponseCode = 100
                _ResponseData.ResponseFa = "امکان اتصال به دستگاه POS وجود ندارد!"
                _ResponseData.ResponseEn = "Could not access POS device."
                If Not ReadData Then
                    RaiseEvent POSResponse(_ResponseData)
                    ReadData = True
                End If

            End If

        Catch ex As Exception
            ' Any exception outside the receive loop, including one from opening the serial port,
            ' is logged and reported as code 100.
            ex.Source = "VALTETEC-->POSSaman.vb-->PayBill_SSP1126"
            EventLog(ex, False)
            Dim _ResponseData As New POSResponseData
            _ResponseData.ResponseCode = 100
            _ResponseData.ResponseFa = "خطا در ارتباط با درگاه"
            _ResponseData.ResponseEn = "Could not access device."
            If Not ReadData Then
                RaiseEvent POSResponse(_ResponseData)
                ReadData = True
            End If
        End Try

        ' Runs after both the success path and the failure path of the Try, because the outer
        ' Catch handles the exception instead of rethrowing it.
        Port_Dispose()
        PortClose()
    End Sub

#End Region
End Class
End Namespace
