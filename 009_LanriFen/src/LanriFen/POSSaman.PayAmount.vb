' Runs one card payment against a PC-connected POS terminal over TCP or a serial port, and reports
' exactly one outcome through the ResponseReceived event. PayAmount_SSP1126 builds a hex-text
' request from amounts, footer lines, split-payment data, registration ID and barcode, signs it
' with CalculateMAC, and writes the 8-byte MAC over the request's tail. It then polls the port
' every 300 ms, passing each reply through Get_Data. An approved reply can wait for an external
' acknowledgement via WaitforAck and the shared Ack/Ack_Result fields, then gets a signed
' acknowledgement sent back. ReadSerialRaw supplies the serial bytes, and the port is disposed and
' closed at the end.
Imports System.Text, System.Security.Cryptography
Imports System.IO
Imports System.IO.Ports
Imports System.Linq
Imports System.Net.Sockets
Imports System.Threading
Imports LanriFen.POS.POS

Namespace LanriFen
Partial Public Class POSSaman
    ''' <summary>
    ''' _PrintText must hold at least as many entries as _PrintTitle, because each title is paired
    ''' with the text at the same index. When _PurchaseIDs is given, _IBans and __Amount must be the
    ''' same length for a split payment. Results never come back as a return value; they come only
    ''' through ResponseReceived.
    ''' </summary>
    Public Sub PayAmount_SSP1126(__Amount() As Long, _PrintTitle() As String, _PrintText() As String, _IBans() As String, _RegistrationID As String, _PurchaseIDs As String())
        ' Counts how many times the acknowledgement is re-sent after a timeout; capped at two
        ' further sends.
        Dim ReTry As Integer = 0

        Try
            ' TotalAmount and the Amount of every failure result use the sum of all entries, so a
            ' split of {1000, 2500} reports 3500.
            TotalAmount = __Amount.Sum
            ' Cleared per call so that the guard around every RaiseEvent lets exactly one
            ' ResponseReceived through for this payment.
            EvResponseReceived = False
            Dim msgg As String = ""
            Dim _footerText As New List(Of _FooterBlock)
            ' With no titles, each footer entry carries only text; the title is Nothing, so its
            ' flag below becomes "0000".
            If _PrintTitle.Length = 0 Then
                For i As Integer = 0 To _PrintText.Length - 1
                    Dim _NewFooterBlock As _FooterBlock
                    _NewFooterBlock.Title = Nothing
                    _NewFooterBlock.Text = _PrintText(i)
                    _footerText.Add(_NewFooterBlock)
                Next
            Else
                For i As Integer = 0 To _PrintTitle.Length - 1
                    Dim _NewFooterBlock As _FooterBlock
                    _NewFooterBlock.Title = _PrintTitle(i)
                    _NewFooterBlock.Text = _PrintText(i)
                    _footerText.Add(_NewFooterBlock)
                Next
            End If
            ' The fixed character is encoded with _Encoding and hex-dumped. It is prefixed below
            ' with its own byte count, so it travels as a length-tagged field like every other
            ' block.
            Dim FooterText As String = BitConverter.ToString(_Encoding.GetBytes(ChrW(&HD784))).Replace("-", "")

            ' The hex string has two characters per byte, so halving its length gives the byte
            ' count. The `/` operator yields a Double, which is then printed as four digits, e.g.
            ' 20 hex characters → 10 → "0010".
            Dim FooterTextLength = FooterText.Length / 2
            FooterText = FooterTextLength.ToString("0000") + FooterText
            Dim FooterBlock As String = ""
            ' The entry count is appended in plain decimal with no padding, e.g. three entries
            ' give "FFFF3".
            FooterBlock = "FFFF" & _footerText.Count

            For Each _Elem In _footerText
                ' An entry is flagged "0002" only when both title and text are present; a missing
                ' or empty title or text gives "0000".
                If (_Elem.Title Is Nothing OrElse _Elem.Title = "") Or (_Elem.Text Is Nothing OrElse _Elem.Text = "") Then
                    FooterBlock += "0000"
                Else
                    FooterBlock += "0002"
                End If

                FooterBlock += "0000"
                If Not (_Elem.Title Is Nothing OrElse _Elem.Title = "") Then
                    Dim _TitleLengthHex As String
                    Dim _TitleLength As Integer

                    ' The length field counts the title's characters, not its encoded bytes. The
                    ' count is formatted as four hex digits (a 10-character title gives "000A"),
                    ' and those four characters are themselves encoded and hex-dumped before the
                    ' title bytes.
                    Dim _Title As String = BitConverter.ToString(_Encoding.GetBytes(_Elem.Title)).Replace("-", "")
                    _TitleLength = _Elem.Title.Length
                    _TitleLengthHex = BitConverter.ToString(_Encoding.GetBytes(_TitleLength.ToString("X4"))).Replace("-", "")

                    FooterBlock += _TitleLengthHex + _Title
                End If

                If Not (_Elem.Text Is Nothing OrElse _Elem.Text = "") Then
                    Dim _TextLengthHex As String
                    Dim _TextLength As Integer

                    ' Text fields use the same layout as titles: an encoded four-hex-digit
                    ' character count followed by the encoded text bytes.
                    Dim _Text As String = BitConverter.ToString(_Encoding.GetBytes(_Elem.Text)).Replace("-", "")
                    _TextLength = _Elem.Text.Length
                    _TextLengthHex = BitConverter.ToString(_Encoding.GetBytes(_TextLength.ToString("X4"))).Replace("-", "")

                    FooterBlock += _TextLengthHex + _Text
                End If

                If (_Elem.Title Is Nothing OrElse _Elem.Title = "") Or (_Elem.Text Is Nothing OrElse _Elem.Text = "") Then
                    FooterBlock += ""
                End If
            Next

            ' The whole footer block, including the "FFFF" header, is prefixed with its byte count
            ' computed the same way as for FooterText.
            Dim FooterBlockLength = FooterBlock.Length / 2
            FooterBlock = FooterBlockLength.ToString("0000") + FooterBlock

            Dim TransType As String = ""
            If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
            Dim AmountsBlock As String = ""
            Dim IBanBlock As String = ""
            Dim IBanList As String = ""
            Dim RegistrationBlock As String = ""
            Dim IsShare As Boolean

            ' Purchase IDs select the split-payment path. It applies only when _IBans is non-empty
            ' and matches __Amount one-to-one; otherwise no IBAN block is built.
            If Not (_PurchaseIDs Is Nothing OrElse _PurchaseIDs.Length <= 0) Then
                If Not (_IBans Is Nothing OrElse _IBans.Length <= 0 OrElse _IBans.Length <> __Amount.Length) Then
                    IsShare = True
                    TransType = ""
                    For i As Integer = 0 To __Amount.Length - 1
                        If Not (_PurchaseIDs Is Nothing OrElse _PurchaseIDs.Length <> _IBans.Length) Then
                            ' Each split is written as purchaseID:amount:IBAN, e.g. P1:1000:IR01;
                            ' all entries are concatenated into one string.
                            IBanList = IBanList & _PurchaseIDs(i) & ":" & __Amount(i) & ":" & _IBans(i)
                        Else
                            IBanList = IBanList & "" & __Amount(i) & ":" & _IBans(i)
                        End If
                        If i < __Amount.Length - 1 Then IBanList += ""
                    Next
                    ' The list is encoded, hex-dumped and prefixed with its four-digit byte count,
                    ' like the other variable-length blocks.
                    Dim IBanHex As String = BitConverter.ToString(_Encoding.GetBytes(IBanList)).Replace("-", "")
                    IBanBlock = (IBanHex.Length / 2).ToString("0000") + IBanHex
                Else
                    TransType = ""
                    If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
                End If
            Else
                ' Without purchase IDs, several amounts produce both an IBAN block (when IBANs
                ' match the amounts) and a separate amounts block.
                If __Amount.Length > 1 Then
                    Dim AmountList As String = ""
                    If Not (_IBans Is Nothing OrElse _IBans.Length <= 0 OrElse _IBans.Length <> __Amount.Length) Then
                        IsShare = True
                        TransType = ""
                        If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
                        For i As Integer = 0 To __Amount.Length - 1
                            If Not (_PurchaseIDs Is Nothing OrElse _PurchaseIDs.Length <> _IBans.Length) Then
                                IBanList = IBanList & _IBans(i) & ":" & __Amount(i) & ":" & _IBans(i)
                            Else
                                IBanList = IBanList & "" & __Amount(i) & ":" & _IBans(i)
                            End If
                            If i < __Amount.Length - 1 Then IBanList += ""
                        Next
                        Dim IBanHex As String = BitConverter.ToString(_Encoding.GetBytes(IBanList)).Replace("-", "")
                        IBanBlock = (IBanHex.Length / 2).ToString("0000") + IBanHex
                    Else
                        TransType = ""
                        If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
                    End If
                    ' Every amount is written out in decimal, in the order given, to form the
                    ' amounts list.
                    For i As Integer = 0 To __Amount.Length - 1
                        AmountList = AmountList & __Amount(i) & ""
                    Next
                    Dim AmountHex As String = BitConverter.ToString(_Encoding.GetBytes(AmountList)).Replace("-", "")
                    AmountsBlock = (AmountHex.Length / 2).ToString("0000") + AmountHex
                Else
                    ' A single amount falls back to the class field IBanData; both branches encode
                    ' it into the IBAN block the same way and differ only in IsShare and
                    ' TransType.
                    If Not IBanData Is Nothing Then
                        If IBanData.Contains("") Then
                            IsShare = True
                            TransType = ""
                            If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
                            IBanBlock = BitConverter.ToString(_Encoding.GetBytes(IBanData)).Replace("-", "")
                            IBanBlock = (IBanBlock.Length / 2).ToString("0000") + IBanBlock
                        Else
                            TransType = ""
                            If Not (Barcode Is Nothing OrElse Barcode = "") Then TransType = ""
                            IBanBlock = BitConverter.ToString(_Encoding.GetBytes(IBanData)).Replace("-", "")
                            IBanBlock = (IBanBlock.Length / 2).ToString("0000") + IBanBlock
                        End If
                    End If
                End If
                ' A registration block is only produced on the path without purchase IDs, and only
                ' when the ID contains something other than dashes.
                If Not (_RegistrationID Is Nothing OrElse _RegistrationID.Replace("-", "") = "") Then
                    TransType = TransType.Substring(0, 13) + "" + TransType.Substring(14, 2)
                    RegistrationBlock = BitConverter.ToString(_Encoding.GetBytes(_RegistrationID)).Replace("-", "")
                    RegistrationBlock = (RegistrationBlock.Length / 2).ToString("0000") + RegistrationBlock
                End If
            End If

            Dim BarcodeBlock As String = ""
            If Not (Barcode Is Nothing OrElse Barcode = "") Then
                ' Line_QR decides whether "05" is prefixed to the barcode before it is encoded
                ' into the length-tagged barcode block.
                Dim BarcodeHex As String = BitConverter.ToString(_Encoding.GetBytes(If(Line_QR, "", "05") + Barcode)).Replace("-", "")
                BarcodeBlock = BarcodeBlock + (BarcodeHex.Length / 2).ToString("0000") + BarcodeHex
            End If

            ' Time becomes four digits plus "00", and the date drops its first four characters.
            ' For example, TimeForPayment 905 gives "090500", and a DateForPayment of 12345678
            ' adds "5678".
            Dim PaymentDateTime As String = TimeForPayment.ToString("0000") & "00" & DateForPayment.ToString().Substring(4)

            ' Block order matters to the terminal's parser: type, total, time/date, amounts,
            ' footer, registration, fixed footer text, barcode, then IBANs.
            msgg = "" & TransType & "" & __Amount.Sum.ToString("") & PaymentDateTime & If(IsShare, If(TransType = "", "", ""), "") & "" & AmountsBlock & FooterBlock & "" & RegistrationBlock & FooterText & BarcodeBlock & IBanBlock

            Dim requestData = GetBytes(msgg + "")
            ' The MAC is computed over the message without the trailing part that requestData
            ' carries; that trailing part is then replaced by the MAC.
            Dim SignatureData = GetBytes(msgg)
            Dim Pm = CalculateMAC(MacKey, SignatureData)

            ' Copies Pm(0..7) over the last eight bytes. For a 100-byte request, k runs 92–99 and
            ' k - 100 + 8 runs 0–7. The request must be at least eight bytes long.
            For k As Integer = requestData.Length - 8 To requestData.Length - 1
                requestData(k) = Pm(k - requestData.Length + 8)
            Next
            ' The MAC hex is kept so the acknowledgement message built later has a tail of the
            ' same form to be overwritten by its own MAC.
            SignatureDataString = ToHex(Pm, 8)

            Dim connected As Boolean = False
            Dim _receBytes As Byte() = Nothing

            ' Any socket still connected from an earlier call is closed before a fresh TCP socket
            ' is opened to _TCP_IP.
            If PortType = _PortType.LAN Then
                If Not _MySocket Is Nothing Then
                    If _MySocket.Connected = True Then
                        _MySocket.Close()
                    End If
                End If
                _MySocket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                ' This size also sets the receive buffer allocated after sending, so a single
                ' reply larger than 1000 bytes arrives over several Receive calls.
                _MySocket.ReceiveBufferSize = 1000
                Dim result As IAsyncResult = _MySocket.BeginConnect(_TCP_IP, Nothing, Nothing)
                ' Waits at most four seconds for the connection; connected stays False on timeout
                ' and the request is never sent.
                connected = result.AsyncWaitHandle.WaitOne(4000, True)
            Else
                ' Stale bytes from a previous exchange are discarded so the first read belongs to
                ' this request.
                _SerialPort.Open()
                _SerialPort.DiscardInBuffer()
                _SerialPort.DiscardOutBuffer()
            End If

            ' If the port is not usable, the Else branch reports code 100 and the polling loop
            ' never runs.
            If (PortType = _PortType.Serial AndAlso _SerialPort.IsOpen) Or (PortType = _PortType.LAN AndAlso connected AndAlso _MySocket.Connected) Then
                If PortType = _PortType.LAN Then
                    _MySocket.Send(requestData, requestData.Length, SocketFlags.None)
                    _receBytes = New [Byte](_MySocket.ReceiveBufferSize - 1) {}
                Else
                    _SerialPort.Write(requestData, 0, requestData.Length)
                    ' Gives the terminal a short pause after the write before polling starts.
                    Thread.Sleep(200)
                End If

                ' Ischarged keeps the loop running. It is set False by a lost connection or by any
                ' exception caught inside the loop.
                Ischarged = True
                Dim WaitTime As Integer = 300
                Dim WaitCounter As Integer = 0
                ' Initial wait budget: CInt(10000 / 300) = 33 polls, about ten seconds. A code 15
                ' reply raises it to 400 polls (two minutes), and a sent acknowledgement sets it
                ' to 17 polls.
                Dim n As Integer = CInt(10000.0R / WaitTime)
                Dim PcPos_Result As New POSResponseData
                While Ischarged
                    Try
                        Thread.Sleep(WaitTime)
                        Dim bytes As String
                        If PortType = _PortType.Serial Then

                            ' A second read after another 300 ms joins a reply that arrives in two
                            ' pieces into one string.
                            bytes = ReadSerialRaw()
                            If Not bytes = "" Then
                                Thread.Sleep(WaitTime)
                                Dim bytes_2 = ReadSerialRaw()
                                If Not bytes_2 = "" Then bytes += bytes_2
                            End If

                        End If

                        ' A closed serial port or dropped socket ends the payment at once with
                        ' code 100.
                        If (PortType = _PortType.Serial AndAlso _SerialPort.IsOpen = False) Or (PortType = _PortType.LAN AndAlso _MySocket.Connected = False) Then
                            Ischarged = False
                            Dim rp As New POSResponseData
                            rp.ResponseCode = 100
                            rp.ResponseFa = "عدم دسترسی به کارپوز"
                            rp.ResponseEn = "Not Access to PCPOS"
                            rp.Amount = __Amount.Sum
                            If EvResponseReceived = False Then
                                RaiseEvent ResponseReceived(rp)
                                EvResponseReceived = True
                            End If
                            Exit While
                        End If

                        ' For LAN, data is only read when the socket reports bytes available; for
                        ' serial, only when ReadSerialRaw returned something.
                        If (PortType = _PortType.Serial AndAlso bytes.Length > 0) Or (PortType = _PortType.LAN AndAlso _MySocket.Available <> 0) Then
                            If PortType = _PortType.LAN Then
                                ' The buffer is cleared before each receive, so the unused tail
                                ' after a short reply is zero bytes and cannot be mistaken for
                                ' leftover data.
                                Array.Clear(_receBytes, 0, _receBytes.Length)
                                _MySocket.Receive(_receBytes, _receBytes.Length, SocketFlags.None)
                            Else
                                ' The serial string is turned back into bytes with the same
                                ' single-byte code page that ReadSerialRaw used, so each character
                                ' yields its original byte.
                                _receBytes = Encoding.GetEncoding(28591).GetBytes(bytes)
                            End If
                            Dim ByteString As String = ToHex(_receBytes, _receBytes.Length)
                            Dim _deleteStrs As String = ""
                            ' Walks back two hex characters (one byte) at a time and trims
                            ' trailing 0x05 bytes, so "...A10505" becomes "...A1". A reply made
                            ' only of 05 bytes is left unchanged. This relies on ToHex giving two
                            ' characters per byte.
                            For j = ByteString.Length - 2 To 0 Step -2
                                If ByteString.Substring(j, 2) = "05" Then
                                    _deleteStrs += "05"
                                Else
                                    If Not _deleteStrs = "" Then
                                        ByteString = ByteString.Substring(0, ByteString.Length - _deleteStrs.Length)
                                    End If
                                    Exit For
                                End If
                            Next

                            ' Get_Data parses both the trimmed hex text and the raw bytes into a
                            ' response. Its ResponseCode selects the branch below, and every
                            ' branch restarts the wait counter.
                            Dim ResData = Get_Data(ByteString, _receBytes)
                            ' Code 15 extends the wait to two minutes and discards any partial
                            ' result.
                            If ResData.ResponseCode = 15 Then
                                WaitCounter = 0
                                PcPos_Result = New POSResponseData
                                n = CInt(120000.0R / WaitTime)
                            ElseIf ResData.ResponseCode = 17 Then
                                WaitCounter = 0
                                PcPos_Result.ResponseCode = 0
                                PcPos_Result.Date = ResData.Date
                                PcPos_Result.Time = ResData.Time

                                If EvResponseReceived = False Then
                                    RaiseEvent ResponseReceived(PcPos_Result)
                                    EvResponseReceived = True
                                End If
                                PcPos_Result = New POSResponseData
                                Exit While
                            ElseIf ResData.ResponseCode = -1 Then
                                WaitCounter = 0
                            Else
                                WaitCounter = 0
                                ' Derives the time from DateAndTime: it takes the part after the
                                ' first dash and strips colons, then drops the last two digits.
                                ' For example, a second part of 12:34:56 gives 123456 \ 100 =
                                ' 1234.
                                If ResData.Time Is Nothing Then
                                    ResData.Time = CLng(ResData.DateAndTime.Split("-")(1).Replace("-", "").Replace(":", "")) \ 100
                                End If
                                Dim CanceledByKiosk As Boolean = True
                                ' For an approved reply under NewVerification, the caller must
                                ' confirm by setting the shared Ack field, optionally with a
                                ' message in Ack_Result.
                                If ResData.ResponseCode = 0 AndAlso NewVerification = True Then
                                    Ack = False
                                    Ack_Result = Nothing
                                    Dim Ack_waiting As Integer = 0
                                    Dim Max_waiting_Ack As Integer = 200
                                    ' Polls Ack every 200 ms and gives up once the counter passes
                                    ' 200, i.e. after roughly forty seconds.
                                    RaiseEvent WaitforAck(ResData)
                                    While Ack = False
                                        Thread.Sleep(200)
                                        If Ack_waiting > Max_waiting_Ack Then Exit While
                                        Ack_waiting += 1
                                    End While
                                    ' CanceledByKiosk becomes False when the wait timed out or
                                    ' when the handler supplied an Ack_Result message.
                                    If Ack_waiting > Max_waiting_Ack OrElse Not Ack_Result Is Nothing Then
                                        CanceledByKiosk = False
                                    End If
                                End If

                                TransType = ""
                                Try
                                    ' Normalises time and date to four characters: "930" becomes
                                    ' "0930", and a longer value keeps its first four characters,
                                    ' e.g. "123456" becomes "1234".
                                    If Not ResData.Time Is Nothing AndAlso ResData.Time.Length < 4 Then
                                        ResData.Time = CInt(ResData.Time).ToString("0000")
                                    ElseIf Not ResData.Time Is Nothing AndAlso ResData.Time.Length > 4 Then
                                        ResData.Time = ResData.Time.Substring(0, 4)
                                    End If
                                    If Not ResData.Date Is Nothing AndAlso ResData.Date.Length < 4 Then
                                        ResData.Date = CInt(ResData.Date).ToString("0000")
                                    ElseIf Not ResData.Date Is Nothing AndAlso ResData.Date.Length > 4 Then
                                        ResData.Date = ResData.Date.Substring(0, 4)
                                    End If
                                    ' The acknowledgement message carries the response's time and
                                    ' date, falling back to the payment's own values, followed by
                                    ' the terminal ID as hex.
                                    msgg = "" + TransType + (If(CanceledByKiosk, "", "")) + (If(Not ResData.Time Is Nothing, ResData.Time, TimeForPayment.ToString("0000"))) + "00" & (If(Not ResData.Date Is Nothing, ResData.Date, DateForPayment.ToString().Substring(4))) & "" + If(CanceledByKiosk = True Or CanceledByKiosk = False, BitConverter.ToString(_Encoding.GetBytes(ResData.TerminalID)).Replace("-", ""), "")
                                Catch ex As Exception
                                    ' If normalising fails, the message is rebuilt with fixed
                                    ' literals for missing fields, and the message text is logged
                                    ' through ExceptionControl.
                                    msgg = "" + TransType + (If(CanceledByKiosk, "", "")) + (If(Not ResData.Time Is Nothing, ResData.Time, "0000")) + "00" & (If(Not ResData.Date Is Nothing, ResData.Date, "YYYYMMDD")) & "" + If(CanceledByKiosk = True Or CanceledByKiosk = False, BitConverter.ToString(_Encoding.GetBytes(ResData.TerminalID)).Replace("-", ""), "")
                                    ex.Source = "Error_insert_data  msg: " & msgg
                                    ExceptionControl(ex, False)
                                End Try
                                Try
                                    ' Each step below has its own Try, so a failure is logged and
                                    ' the next step carries on with whatever requestData,
                                    ' SignatureData or Pm held before.
                                    requestData = GetBytes(msgg + SignatureDataString)

                                Catch ex As Exception
                                    ex.Source = "Ackknowlege_Error  msg: "
                                    ExceptionControl(ex, False)
                                End Try
                                Try
                                    SignatureData = GetBytes(msgg)

                                Catch ex As Exception
                                    ex.Source = "CalculateMAC_error"
                                    ExceptionControl(ex, False)
                                End Try

                                Try
                                    ' Signs the acknowledgement the same way as the request: the
                                    ' MAC of msgg replaces the last eight bytes.
                                    Pm = CalculateMAC(MacKey, SignatureData)
                                    For k As Integer = requestData.Length - 8 To requestData.Length - 1
                                        requestData(k) = Pm(k - requestData.Length + 8)
                                    Next

                                Catch ex As Exception
                                    ex.Source = "For_Error"
                                    ExceptionControl(ex, False)
                                End Try

                                ' Replies with code 98 get no acknowledgement. For serial,
                                ' sndLength is assumed to be the full length; for LAN it is what
                                ' Send reports.
                                Dim sndLength As Integer = requestData.Length
                                If PortType = _PortType.LAN Then
                                    If Not ResData.ResponseCode = 98 Then
                                        sndLength = _MySocket.Send(requestData, requestData.Length, SocketFlags.None)
                                    End If
                                Else
                                    If Not ResData.ResponseCode = 98 Then _SerialPort.Write(requestData, 0, requestData.Length)
                                    sndLength = requestData.Length
                                End If

                                ' An approved reply whose acknowledgement went out in full keeps
                                ' the loop waiting for code 17, unless the external check rejects
                                ' it.
                                If ResData.ResponseCode = 0 Then
                                    If sndLength = requestData.Length Then
                                        n = CInt(5000.0R / WaitTime)
                                        WaitVal = True
                                        ' Stored so that the later code 17 branch raises this
                                        ' approved response instead of an empty one.
                                        PcPos_Result = ResData
                                        ' Under NewVerification with CanceledByKiosk False, the
                                        ' payment is reported as code 107. It carries the RRN and
                                        ' the Ack_Result text, or a default text when Ack_Result
                                        ' is empty.
                                        If NewVerification AndAlso Not CanceledByKiosk Then
                                            Dim AckEx As New Exception(If(Not Ack_Result Is Nothing, Ack_Result, ""))
                                            AckEx.Source = ""
                                            ExceptionControl(AckEx, False)

                                            Dim PcPos_ResultX As New POSResponseData
                                            PcPos_ResultX.ResponseCode = 107
                                            PcPos_ResultX.RRN = ResData.RRN
                                            PcPos_ResultX.ResponseFa = If(Not Ack_Result Is Nothing AndAlso Ack_Result <> "", Ack_Result, "تراکنش ناموفق - خطا در برقراری ارتباط با شاپرک")
                                            PcPos_ResultX.ResponseEn = If(Not Ack_Result Is Nothing AndAlso Ack_Result <> "", Ack_Result, "Transaction failed to connect to SHAPARAK")

                                            PcPos_ResultX.Amount = __Amount.Sum
                                            If EvResponseReceived = False Then
                                                RaiseEvent ResponseReceived(PcPos_ResultX)
                                                EvResponseReceived = True
                                            End If
                                            Exit While
                                        End If
                                    Else
                                        ' A short LAN send of the acknowledgement ends the payment
                                        ' with code 109 and logs it through ExceptionControl.
                                        Dim PcPos_ResultX As New POSResponseData
                                        PcPos_ResultX.ResponseCode = 109
                                        PcPos_ResultX.ResponseFa = "عکس‌العمل در برقراری ارتباط با کارپوز نامناسب"
                                        PcPos_ResultX.ResponseEn = "No valid response from PCPOS"
                                        Try
                                            Throw New Exception("Ack failed")
                                        Catch ex As Exception
                                            ex.Source = "Timeout PAY"
                                            ExceptionControl(ex, False)
                                        End Try
                                        If EvResponseReceived = False Then
                                            RaiseEvent ResponseReceived(PcPos_ResultX)
                                            EvResponseReceived = True
                                        End If
                                        Exit While
                                    End If
                                Else
                                    Try
                                        ' Any non-approved reply other than 98 is logged. The
                                        ' parsed reply itself is then raised as the result.
                                        If Not ResData.ResponseCode = 98 Then Throw New Exception("No valid Kiosk Ack Response! Error:" & ResData.ResponseCode.ToString)
                                    Catch ex As Exception
                                        ExceptionControl(ex, False)
                                    End Try

                                    PcPos_Result = New POSResponseData
                                    If EvResponseReceived = False Then
                                        RaiseEvent ResponseReceived(ResData)
                                        EvResponseReceived = True
                                    End If
                                    Exit While
                                End If
                            End If
                        End If

                        WaitCounter += 1
                        ' Timeout: the counter has passed the current budget n. Every timeout is
                        ' logged with the counters and the last message.
                        If WaitCounter > n Then
                            Try
                                Throw New Exception((If(WaitVal, "Waiting for AckResult", "No Response")) & vbCrLf & "Retry:" & WaitCounter & "/" & n & vbCrLf & ReTry & vbCrLf & "InvoiceNo:" & msgg)
                            Catch ex As Exception
                                ex.Source = "Timeout PAY"
                                ExceptionControl(ex, False)
                            End Try

                            ' After an acknowledgement, requestData holds that acknowledgement, so
                            ' up to two further copies are sent, each restarting the counter,
                            ' before giving up.
                            If WaitVal Then
                                If ReTry < 2 Then
                                    ReTry += 1
                                    WaitCounter = 0
                                    If PortType = _PortType.LAN Then
                                        _MySocket.Send(requestData, requestData.Length, SocketFlags.None)
                                    Else
                                        _SerialPort.Write(requestData, 0, requestData.Length)
                                    End If
                                    Continue While
                                End If
                            End If

                            Dim PcPos_ResultX As New POSResponseData
                            ' Code 108 marks a timeout after the acknowledgement was sent; code
                            ' 100 marks that no usable reply ever arrived.
                            If WaitVal Then
                                PcPos_ResultX.ResponseCode = 108 ' timeout in sending and recieving response 
                            Else
                                PcPos_ResultX.ResponseCode = 100 ' message "No access to port com"
                            End If
                            PcPos_ResultX.ResponseFa = "عدم دسترسی به کارپوز"
                            PcPos_ResultX.ResponseEn = "Not Access to PCPOS"
                            PcPos_ResultX.Amount = __Amount.Sum
                            If EvResponseReceived = False Then
                                RaiseEvent ResponseReceived(PcPos_ResultX)
                                EvResponseReceived = True
                            End If
                            Exit While
                        End If
                    Catch ex As Exception
                        ' Any error inside the loop ends it. Thread-abort messages are neither
                        ' logged nor reported, so no ResponseReceived is raised in that case.
                        Ischarged = False
                        If Not ex.Message = "Thread was being aborted." Then
                            If Not ex.Message = "error_.Thread was being aborted" Then
                                ex.Source = "SerialPort RecievePay"
                                ExceptionControl(ex, False)
                            End If

                            Dim PcPos_ResultX As New POSResponseData
                            PcPos_ResultX.ResponseCode = 100 ' message "No access to port com"
                            PcPos_ResultX.ResponseFa = "عدم دسترسی به کارپوز"
                            PcPos_ResultX.ResponseEn = "Not Access to PCPOS"
                            PcPos_ResultX.Amount = __Amount.Sum
                            If EvResponseReceived = False Then
                                RaiseEvent ResponseReceived(PcPos_ResultX)
                                EvResponseReceived = True
                            End If
                            Exit While
                        End If
                    End Try
                End While
            Else
                Dim PcPos_ResultX As New POSResponseData
                PcPos_ResultX.ResponseCode = 100 ' message "No access to port com"
                PcPos_ResultX.ResponseFa = "عدم دسترسی به کارپوز"
                PcPos_ResultX.ResponseEn = "Not Access to PCPOS"
                PcPos_ResultX.Amount = __Amount.Sum
                If EvResponseReceived = False Then
                    RaiseEvent ResponseReceived(PcPos_ResultX)
                    EvResponseReceived = True
                End If
            End If
        Catch ex As Exception
            ' Errors while building the message or opening the port are reported as code 100 with
            ' the port-access texts.
            ex.Source = "SerialPort Pay"
            ExceptionControl(ex, False)
            Dim PcPos_ResultX As New POSResponseData
            PcPos_ResultX.ResponseCode = 100 ' message "No access to port com"
            PcPos_ResultX.ResponseFa = "عدم دسترسی به پورت"
            PcPos_ResultX.ResponseEn = "Not Access to Port"
            PcPos_ResultX.Amount = __Amount.Sum
            If EvResponseReceived = False Then
                RaiseEvent ResponseReceived(PcPos_ResultX)
                EvResponseReceived = True
            End If
        End Try
        ' Runs after the outer Try, whether it completed or its Catch handled an error, so the
        ' port is released after every payment attempt.
        Port_Dispose()
        PortClose()
    End Sub

    ''' <summary>
    ''' Returns whatever bytes the serial port currently holds as a string with one character per
    ''' byte, or an empty string when nothing is waiting.
    ''' </summary>
    Private Function ReadSerialRaw() As String
        Dim count As Integer = _SerialPort.BytesToRead
        ' Avoids allocating a zero-length buffer when no bytes are pending.
        If count <= 0 Then Return ""
        Dim buf(count - 1) As Byte
        Dim read As Integer = _SerialPort.Read(buf, 0, count)
        ' Uses the count actually read, which can be less than BytesToRead. Code page 28591 maps
        ' each byte to exactly one character, so PayAmount_SSP1126 can turn the string back into
        ' the same bytes.
        Return Encoding.GetEncoding(28591).GetString(buf, 0, read)
    End Function
End Class
End Namespace
