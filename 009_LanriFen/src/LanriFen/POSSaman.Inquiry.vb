' Runs an inquiry for one transaction, identified by its RRN, against a POS terminal over either a
' TCP socket or a serial port, and reports the outcome through the POSResponse event. The request
' frame is built from the terminal ID, the current time and the hex-encoded RRN, then signed with
' an 8-byte MAC from CalculateMAC and TK16. A polling loop reads replies, parses them with
' HEX_POSResponseCode_Saman1126, and reacts by response code. Some replies are answered with a
' MACed acknowledgement. IsFinished makes sure the event is raised at most once per call, and the
' port is always released at the end.
Imports System.Text
Imports System.Net.Sockets
Imports System.Net
Imports LanriFen.POS.POS

Namespace LanriFen
Partial Public Class POSSaman
    ''' <summary>
    ''' Chooses between the socket path and the serialPort path at every branch of Inquiry_SSP1126.
    ''' </summary>
    Private PortType As _PortType

    ''' <summary>
    ''' Encoding that turns RRN and TerminalID text into bytes before they are written as hex.
    ''' </summary>
    Private cUnicode As System.Text.Encoding
    ''' <summary>
    ''' MAC of the last request as text. Its characters fill the tail of the acknowledgement frame,
    ''' and that tail is then overwritten by the acknowledgement's own MAC.
    ''' </summary>
    Dim SaleMAC$
    ''' <summary>
    ''' Key passed to CalculateMAC for both the request and the acknowledgement frames.
    ''' </summary>
    Dim TK16 As Byte()
    Private endPoint As EndPoint
    Private soket As Socket
    ''' <summary>
    ''' Guards POSResponse so that only the first outcome of a call is raised; it is reset at the
    ''' start of each call.
    ''' </summary>
    Private IsFinished As Boolean
    ''' <summary>
    ''' Keeps the polling loop running; it is cleared on disconnect or on any exception inside the
    ''' loop.
    ''' </summary>
    Private WaitForResponse As Boolean

    ''' <summary>
    ''' Results reach callers only through the POSResponse event, which carries either the parsed
    ''' device response or a code-100 failure record.
    ''' </summary>
    Public Function Inquiry_SSP1126(ByVal __SamanData As POSResponseData) As POSResponseData
        Try
            IsFinished = False
            Dim m_Data As String = ""
            ' Hex of the RRN bytes, prefixed with the byte count in two hex digits. If cUnicode
            ' gives one byte per digit, RRN "12" becomes "3132" and then "023132".
            Dim j = BitConverter.ToString(cUnicode.GetBytes(__SamanData.RRN)).Replace("-", "")
            j = (j.Length \ 2).ToString("X2") + j
            Dim i = BitConverter.ToString(cUnicode.GetBytes(__SamanData.RRN)).Replace("-", "")
            i = (i.Length \ 2).ToString("X2") + i


            Dim TID = "YOUR_TERMINAL_ID"

            ' HHmm, then "00" for seconds, then MMdd; 14:05 on 9 March gives "1405000309".
            Dim Time$ = String.Concat({Now.Hour.ToString("00"), Now.Minute.ToString("00"), "00", Now.Date.Month.ToString("00"), Now.Date.Day.ToString("00")})
            ' Fields are separated by the header character, and '*' (0x2A) comes before the
            ' length-prefixed RRN.
            m_Data = ChrW(HeaderSaman1126) & TID & ChrW(HeaderSaman1126) & Time & ChrW(&H2A) & j & ChrW(HeaderSaman1126)
            ' Eight '0' characters reserve space for the MAC, while the MAC itself is computed
            ' over the frame without them.
            Dim FullBufferData = _GetBytes(m_Data & "00000000")
            Dim DataBuffer = _GetBytes(m_Data)
            Dim mac = CalculateMAC(TK16, DataBuffer)
            ' k covers the last 8 indices, and k - Length + 8 maps them to mac(0..7); for a
            ' 40-byte frame, k=32..39 receives mac(0)..mac(7).
            For k = FullBufferData.Length - 8 To FullBufferData.Length - 1
                FullBufferData(k) = mac(k - FullBufferData.Length + 8)
            Next
            SaleMAC = _GetString(mac, 8)
            Dim ConnectSuccess As Boolean
            If PortType = _PortType.LAN Then
                ' Any earlier socket is closed so that each call starts a fresh connection.
                If soket IsNot Nothing Then
                    If soket.Connected Then soket.Close()
                End If
                soket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
                soket.ReceiveBufferSize = 1000
                ' Waits up to 4 seconds for the connection; on timeout ConnectSuccess stays False
                ' and the code-100 "Check Connection" result is raised.
                Dim asyncResult As IAsyncResult = soket.BeginConnect(endPoint, Nothing, Nothing)
                ConnectSuccess = asyncResult.AsyncWaitHandle.WaitOne(4000, True)
            Else
                serialPort.Open()
                ' Discards stale bytes so that output from an earlier exchange is not parsed as
                ' this reply.
                serialPort.DiscardInBuffer()
                serialPort.DiscardOutBuffer()
            End If
            If (PortType = _PortType.Serial AndAlso serialPort.IsOpen) Or (PortType = _PortType.LAN AndAlso (ConnectSuccess AndAlso soket.Connected)) Then
                Dim rcvBuffer As Byte()
                If PortType = _PortType.LAN Then
                    soket.Send(FullBufferData, FullBufferData.Length, SocketFlags.None)
                    rcvBuffer = New Byte(soket.ReceiveBufferSize - 1) {}
                Else
                    serialPort.Write(FullBufferData, 0, FullBufferData.Length)
                    ' Gives the device 200 ms before polling begins.
                    System.Threading.Thread.Sleep(200)
                End If
                WaitForResponse = True
                Dim SleepTime As Integer = 300
                ' 10000/300 = 33.3, which CInt rounds to 33 polls, about 10 seconds without a
                ' recognised reply.
                Dim SeqNumber As Integer = CInt(10 * 1000 / SleepTime)


                Dim Resp As New POSResponseData
                ' Counts idle polls; each parsed reply resets it to 0.
                Dim i1 As Integer = 0
                While WaitForResponse
                    Try
                        System.Threading.Thread.Sleep(SleepTime)
                        Dim str1 As String
                        If PortType = _PortType.Serial Then
                            str1 = serialPort.ReadExisting()
                            If str1 <> "" Then
                                ' A second read after another pause picks up the rest of a reply
                                ' split across reads.
                                System.Threading.Thread.Sleep(SleepTime)
                                Dim str2 As String = serialPort.ReadExisting()
                                If str2 <> "" Then
                                    str1 = str1 & str2
                                End If
                            End If
                        End If
                        ' A dropped link ends the wait with code 100.
                        If (PortType = _PortType.Serial AndAlso Not serialPort.IsOpen) Or (PortType = _PortType.LAN AndAlso soket.Connected = False) Then
                            WaitForResponse = False
                            Dim ResDt = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "ارتباط با پوز برقرار نیست", .ResponseEn = "COM problem"}
                            If Not IsFinished Then
                                RaiseEvent POSResponse(ResDt)
                                IsFinished = True
                            End If
                            Exit While
                        End If
                        If (PortType = _PortType.Serial AndAlso str1.Length > 0) Or (PortType = _PortType.LAN AndAlso soket.Available <> 0) Then
                            If PortType = _PortType.LAN Then
                                ' Clears leftovers so that a shorter read does not carry bytes
                                ' from a previous, longer one.
                                Array.Clear(rcvBuffer, 0, rcvBuffer.Length)
                                soket.Receive(rcvBuffer, rcvBuffer.Length, SocketFlags.None)
                            Else
                                ' Serial text is converted back to bytes so both paths hand the
                                ' parser the same kind of buffer.
                                rcvBuffer = Encoding.UTF8.GetBytes(str1)
                            End If

                            Dim g1 As String = _GetString(rcvBuffer, rcvBuffer.Length)
                            Dim gg = ""
                            ' The loop collects the trailing run of "$". Substring then cuts only
                            ' that run from the end of g1. An all-"$" string is left unchanged.
                            For ik = g1.Length - 1 To 0 Step -1
                                If g1(ik) = "$" Then
                                    gg += "$"
                                Else
                                    If gg <> "" Then g1 = g1.Substring(0, ik + 1)
                                    Exit For
                                End If
                            Next

                            Dim Response = HEX_POSResponseCode_Saman1126(g1, rcvBuffer)
                            ' Code 15 discards collected data and widens the window to
                            ' 2*60*1000/300 = 400 polls, about 2 minutes.
                            If Response.ResponseCode = 15 Then
                                i1 = 0
                                Resp = New POSResponseData
                                SeqNumber = CInt(2 * 60 * 1000 / SleepTime)

                            ElseIf Response.ResponseCode = 17 Then

                                ' Code 17 ends the inquiry as success (code 0), adding the date
                                ' and time when the reply carries them.
                                i1 = 0
                                Resp.ResponseCode = 0
                                If Response.Date IsNot Nothing Then
                                    Resp.Date = Response.Date
                                End If
                                If Response.Time IsNot Nothing Then
                                    Resp.Time = Response.Time
                                End If
                                If Not IsFinished Then
                                    RaiseEvent POSResponse(Resp)
                                    IsFinished = True
                                End If
                                Exit While
                            ElseIf Response.ResponseCode = -1 Then
                                ' Code -1 is ignored apart from resetting the idle counter, so
                                ' polling continues.
                                i1 = 0
                            Else
                                i1 = 0
                                ' Uses the reply's time if it has at least 4 characters, otherwise
                                ' CurrentTime as two hex digits.
                                Dim Time2 = If(Response.Time IsNot Nothing AndAlso Response.Time.Length >= 4, Response.Time.ToString(), CurrentTime.ToString("X2"))
                                ' Without a reply date, the first four characters of CurrentDate's
                                ' text are dropped.
                                Dim Date2 = Time2 & "00" & If(Response.Date Is Nothing, CurrentDate.ToString().Substring(4), Response.Date)
                                ' The acknowledgement carries the reply's terminal ID as plain
                                ' hex, with no length prefix, unlike the RRN in the request.
                                Dim Data12 = ChrW(HeaderSaman1126) & Date2 & ChrW(&H2A) & (BitConverter.ToString(cUnicode.GetBytes(Response.TerminalID)).Replace("-", ""))
                                Dim FullBufferData2 = _GetBytes(Data12 & SaleMAC)
                                Dim DataBuffer2 = _GetBytes(Data12)
                                Dim mac2 = CalculateMAC(TK16, DataBuffer2)
                                For k2 = FullBufferData2.Length - 8 To FullBufferData2.Length - 1
                                    FullBufferData2(k2) = mac2(k2 - FullBufferData2.Length + 8)
                                Next

                                ' Preset to the full length so that paths which send nothing count
                                ' as fully sent in the Successful check.
                                Dim opCount As Integer = FullBufferData2.Length


                                If PortType = _PortType.LAN Then
                                    ' ConfirmOfCancellation is never acknowledged.
                                    If Response.ResponseCode <> POSResponseCode.ConfirmOfCancellation Then
                                        opCount = soket.Send(FullBufferData2, FullBufferData2.Length, SocketFlags.None)
                                    End If
                                Else
                                    If Response.ResponseCode <> POSResponseCode.ConfirmOfCancellation Then
                                        serialPort.Write(FullBufferData2, 0, FullBufferData2.Length)
                                    End If
                                    Resp = Response

                                End If
                                ' After a fully sent acknowledgement of Successful, the loop keeps
                                ' waiting, with a fresh 10-second window, for a closing reply such
                                ' as code 17.
                                If Response.ResponseCode = POSResponseCode.Successful Then
                                    SeqNumber = CInt(10 * 1000 / SleepTime)
                                    WaitVal = True
                                    If opCount = FullBufferData2.Length Then
                                        Resp = Response
                                    Else
                                        Dim res1 = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "تراکنش قطع شده است ", .ResponseEn = "COM problem"}
                                        Try
                                            ' Thrown and caught immediately only so that
                                            ' FNCLogErrorR can log it.
                                            Throw New Exception("تراکنش قطع شده است - عملیات لغو انجام نشد")
                                        Catch exr As Exception
                                            exr.Source = ""
                                            exr.FNCLogErrorR(False)
                                        End Try
                                        If Not IsFinished Then
                                            RaiseEvent POSResponse(res1)
                                            IsFinished = True
                                        End If
                                        Exit While

                                    End If
                                Else
                                    Try
                                        ' Any other code is logged, except ConfirmOfCancellation,
                                        ' and then raised to the caller as it stands.
                                        If Response.ResponseCode <> POSResponseCode.ConfirmOfCancellation Then
                                            Throw New Exception("پاسخ غیرقابل شناسایی پوز " & Response.ResponseCode.ToString())
                                        End If
                                    Catch ex As Exception
                                        ex.FNCLogErrorR(False)
                                    End Try
                                    Resp = Nothing
                                    If Not IsFinished Then
                                        RaiseEvent POSResponse(Response)
                                        IsFinished = True
                                    End If
                                    Exit While
                                End If
                            End If
                        End If

                        i1 += 1
                        ' When the idle count passes SeqNumber, the inquiry is reported as cut off
                        ' with code 100.
                        If i1 > SeqNumber Then
                            Dim res = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "تراکنش قطع شده است ", .ResponseEn = "COM problem"}
                            If Not IsFinished Then
                                RaiseEvent POSResponse(res)
                                IsFinished = True
                            End If
                            Exit While
                        End If
                    Catch ex As Exception
                        WaitForResponse = False
                        ' The "not a socket" error is dropped without raising any event. The
                        ' Persian connection message is raised but not logged. Either way the loop
                        ' stops, because WaitForResponse is now False.
                        If ex.Message <> "An operation was attempted on something that is not a socket" Then
                            If ex.Message <> "ارتباط با پوز برقرار نیست" Then
                                ex.Source = "5000"
                                ex.FNCLogErrorR(False)
                            End If
                            Dim res = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "ارتباط با پوز برقرار نیست", .ResponseEn = "COM problem"}
                            If Not IsFinished Then
                                RaiseEvent POSResponse(res)
                                IsFinished = True
                            End If
                        End If
                    End Try
                End While
            Else
                Dim Res = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "ارتباط با پوز برقرار نیست", .ResponseEn = "Check Connection of POS"}
                If Not IsFinished Then
                    RaiseEvent POSResponse(Res)
                    IsFinished = True
                End If
            End If
        Catch ex As Exception
            ex.Source = "5001"
            ex.FNCLogErrorR(False)
            Dim Res = New POSResponseData With {.ResponseCode = 100, .ResponseFa = "خطا", .ResponseEn = "Error"}
            If Not IsFinished Then
                RaiseEvent POSResponse(Res)
                IsFinished = True
            End If
        End Try
        ' Runs after every path, including the outer Catch, so the port or socket is released on
        ' each call.
        Port_Dispose()
        PortClose()

    End Function

End Class
End Namespace
