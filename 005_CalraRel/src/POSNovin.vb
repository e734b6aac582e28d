' Drives a card-payment terminal through the PCPOS library over a serial port or LAN, and reports
' results as POS.POS.POSResponseData through the POSResponse event. A constructor picks the
' connection and tests it, and PayAmount_SSP1126 sends the amount. On LAN, PCPOS's GetResponse
' delivers the reply to OnGetResponce, which walks its tag-length-value fields into
' theResponseData and maps the code to descriptions. For an approval it raises POSWaitforAck,
' polls the public Ack and Ack_Result fields set by the caller, and starts a one-second ShiftTimer
' that opens or closes the shift by the final code. The Raised flag, shared by every path and
' cleared by the class only in its constructors, keeps POSResponse to one raising per instance.
Imports System.IO.Ports
Imports System.Text
Imports System.Net.Sockets
Imports System.Net
Imports System.Threading
Imports Intek.PcPosLibrary
Imports System.Timers
Imports System.Xml

Public Class POSNovin

    ''' <summary>
    ''' Created anew for each approved reply in OnGetResponce; the WithEvents binding routes its
    ''' Elapsed event to ShiftTimer_Elapsed.
    ''' </summary>
    Dim WithEvents ShiftTimer As System.Timers.Timer


#Region "Class Variables"

#Region "Public"

    Public Enum _PortType
        Serial
        LAN
    End Enum

#End Region

#Region "Private"

    ''' <summary>
    ''' Set by whichever constructor runs: Serial or LAN.
    ''' </summary>
    Private m_PortType As _PortType

    ''' <summary>
    ''' Kept so OnGetResponce can reapply the LAN endpoint to PCPOS.
    ''' </summary>
    Private IP As String

    Private PortText As String

    ''' <summary>
    ''' Single reply record created once per instance and filled field by field by OnGetResponce,
    ''' then read again by ShiftTimer_Elapsed; it is never reset, so a later reply overwrites only
    ''' the fields it contains.
    ''' </summary>
    Private theResponseData As POS.POS.POSResponseData

    Private TerminalNum As String = ""

    ''' <summary>
    ''' Built in the constructors from the three parallel arrays below and searched by numeric code.
    ''' </summary>
    Private ResponseCodes As List(Of _ResponseCode)

    Private FullResp As List(Of _RespField) = New List(Of _RespField)()

    Private UTF8 As System.Text.Encoding

    Private Cp1252Encoding As System.Text.Encoding

    ''' <summary>
    ''' Parallel arrays where entry n of each describes the same code; only 0 and 99 get
    ''' descriptions, and other codes get the fallback texts in OnGetResponce.
    ''' </summary>
    Private ResCodes() As Integer = {0, 99}
    Private ResFaDesc() As String = {"SUCCESSFUL", "ERROR"}
    Private ResEnDesc() As String = {"SUCCESSFUL", "ERROR"}

    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)

    ''' <summary>
    ''' Raised for an approved reply (code 0); the handler then blocks until Ack is set true or
    ''' about 60 seconds pass.
    ''' </summary>
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)

    Private _ComName As String

    Private CRCArray As Byte() = New Byte(7) {&H45, &HCD, &HF2, &H93, &HDB, &HB5, &H75, &H8E}

    Private _ipAndPort As EndPoint

    Private _Socket As Socket

    Private CRCTable As UShort() = New UShort(255) {}

    ''' <summary>
    ''' Written by the caller in answer to POSWaitforAck: Ack ends the wait, and any Ack_Result
    ''' other than Nothing marks the transaction failed and becomes its description.
    ''' </summary>
    Public Ack As Boolean
    Public Ack_Result As String
    Public NewVerification As Boolean

    'WARNING: Debug Variables.
    Public WaitVal As Boolean
    ''' <summary>
    ''' Set once POSResponse has been raised; every place that raises POSResponse checks it first.
    ''' </summary>
    Public Raised As Boolean

    ''' <summary>
    ''' No Handles clause uses this field; the LAN constructor attaches GetResponse with AddHandler.
    ''' </summary>
    Dim WithEvents PCPOS As PCPOS = New PCPOS()

    Private Enum _PosMethodType
        _TrxAdvice
        _TrxCancel
    End Enum
    Private _PosMethodType_Final As _PosMethodType

    Dim TosanIPShift As Boolean

    Private Structure _ResponseCode
        Public Code As Integer
        Public FaDesc As String
        Public EnDesc As String
    End Structure

    Private Structure _ResCode
        Public Code As String
        Public Desc As String
    End Structure

    Private Structure _RespField
        Public Key As String
        Public Value As String
    End Structure

#End Region

#End Region


    ''' <summary>
    ''' Serial connection at 19200 baud on the named port, with the TestConnection result discarded;
    ''' the serial number, acceptor and terminal arguments are not stored.
    ''' </summary>
    Public Sub New(ByVal _COMName As String, ByVal _NewVerification As Boolean, ByVal _SerialNo As String, ByVal _AcceptorID As String, ByVal _TerminalNo As String)
        Raised = False
        WaitVal = False
        UTF8 = Encoding.GetEncoding(65001)
        Cp1252Encoding = Encoding.GetEncoding(1252)
        ResponseCodes = New List(Of _ResponseCode)()
        ' Pairs each code with the descriptions at the same index; a description array shorter
        ' than ResCodes leaves those descriptions Nothing.
        For inc As Integer = 0 To ResCodes.Length - 1
            Dim codeEntry As _ResponseCode = New _ResponseCode()
            codeEntry.Code = ResCodes(inc)

            If ResFaDesc.Length > inc Then
                codeEntry.FaDesc = ResFaDesc(inc)
            End If

            If ResEnDesc.Length > inc Then
                codeEntry.EnDesc = ResEnDesc(inc)
            End If

            ResponseCodes.Add(codeEntry)

        Next

        theResponseData = New POS.POS.POSResponseData()
        m_PortType = _PortType.Serial

        PCPOS = New PCPOS()
        PCPOS.baudRate = 19200
        PCPOS.ConnectionType = PCPOS.cnType.Serial
        PCPOS.ComPort = _COMName
        PCPOS.TestConnection()

        NewVerification = _NewVerification

    End Sub

    ''' <summary>
    ''' LAN connection: the dotted IP is parsed into four bytes for _ipAndPort, and the same text
    ''' and port are handed to PCPOS.
    ''' </summary>
    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean, _SerialNo As String, _AcceptorID As String, _TerminalNo As String)
        Dim TerminalNumber As Integer
        Raised = False
        WaitVal = False
        ResponseCodes = New List(Of _ResponseCode)()
        For inc As Integer = 0 To ResCodes.Length - 1
            Dim codeEntry As _ResponseCode = New _ResponseCode()
            codeEntry.Code = ResCodes(inc)

            If ResFaDesc.Length > inc Then
                codeEntry.FaDesc = ResFaDesc(inc)
            End If

            If ResEnDesc.Length > inc Then
                codeEntry.EnDesc = ResEnDesc(inc)
            End If

            ResponseCodes.Add(codeEntry)

        Next

        theResponseData = New POS.POS.POSResponseData()
        m_PortType = _PortType.LAN

        Dim myIp As Byte() = New Byte(3) {}

        ' Each octet text is converted implicitly to Byte, so an address with fewer than four
        ' parts or an octet over 255 throws here.
        myIp(0) = _IP.Split(".")(0)
        myIp(1) = _IP.Split(".")(1)
        myIp(2) = _IP.Split(".")(2)
        myIp(3) = _IP.Split(".")(3)


        _ipAndPort = New IPEndPoint(New IPAddress(myIp), _Port)

        PCPOS = New PCPOS()
        PCPOS.Ip = _IP
        PCPOS.Port = _Port
        PCPOS.ConnectionType = PCPOS.cnType.LAN
        IP = _IP
        PortText = _Port
        Dim TestCon = PCPOS.TestConnection()

        If TestCon = True Then
            TerminalNumber = 0
        End If


        ' Replies reach OnGetResponce only once this handler is attached.
        AddHandler PCPOS.GetResponse, AddressOf OnGetResponce
        NewVerification = _NewVerification

    End Sub

    ''' <summary>
    ''' Only the first element of __Amount is sent; the others count only in the error reply, whose
    ''' Amount is the sum of all elements.
    ''' </summary>
    Public Sub PayAmount_SSP1126(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String)
        Try
            _PosMethodType_Final = _PosMethodType._TrxAdvice
            PCPOS.Amount = CStr(__Amount(0))
            ' On success the method returns right after this call, so the one-second sleep and
            ' WaitVal below run only after the error path.
            PCPOS.send_transaction()
            Exit Sub
        Catch ex As Exception
            ' Cancels, then closes the shift, ignoring any failure so the original exception is
            ' still logged and reported.
            Try
                PCPOS.send_transaction_Trx_Cancel()
                PCPOS.send_transaction_Shift_Close()
            Catch ex2 As Exception
            End Try
            ex.Source = "<PayAmount_SSP1126>"
            Runtime.ErrorLogger.LogException(ex, False)
            Dim ErrResp As POS.POS.POSResponseData = New POS.POS.POSResponseData()
            ' Code 100 is not in ResponseCodes, so its texts are set directly here.
            ErrResp.ResponseCode = 100
            ErrResp.ResponseFa = "<TRANSACTION_ERROR>"
            ErrResp.ResponseEn = "<ERROR>"
            ErrResp.Amount = CInt(__Amount.Sum())
            If Not Raised Then
                RaiseEvent POSResponse(ErrResp)
                Raised = True
            End If
        End Try
        Thread.Sleep(1000)
        WaitVal = True
    End Sub

    ''' <summary>
    ''' Same cancel-then-close sequence as the error path in PayAmount_SSP1126, but here exceptions
    ''' reach the caller.
    ''' </summary>
    Public Sub Port_Dispose()
        PCPOS.send_transaction_Trx_Cancel()
        PCPOS.send_transaction_Shift_Close()
    End Sub

    Private Sub OnSerialResponse(ByVal Resp As String)
    End Sub

    ''' <summary>
    ''' Runs when PCPOS reports a reply; a Nothing reply is ignored entirely.
    ''' </summary>
    Private Sub OnGetResponce(ByVal Resp As String)
        Dim Code As _ResponseCode
        Dim Index As Integer
        Dim ParsedResp As String
        Dim RawResp As String
        Dim i As Integer
        Dim Succeed As Boolean
        Dim WaitCount As Integer
        Dim MaxWait As Integer
        Dim Req As String

        If Resp IsNot Nothing Then
            RawResp = Resp
            ' The stored IP and port are applied again before PCPOS is used, because this handler
            ' is attached only by the LAN constructor. PortText holds the port as a string.
            PCPOS.Ip = IP
            PCPOS.Port = CInt(PortText)
            PCPOS.ConnectionType = PCPOS.cnType.LAN
            ParsedResp = PCPOS.Response.GetParsedResp(Resp)
            Code = New _ResponseCode()

            ' Reads the reply as fields of a two-character tag, a three-digit length and that many
            ' value characters. After a match, i skips the length and value, and the loop's own
            ' step adds one more: a length text of 012 moves i from i to i+16.
            For i = 0 To Resp.Length - 2
                If Resp.Substring(i, 2) = "<RESPONSE_CODE_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    ' Response code values of ten or more characters are not read, and i moves on
                    ' only four places.
                    If FieldLen < 10 Then
                        theResponseData.ResponseCode = CInt(Resp.Substring(i + 2 + 3, FieldLen))
                        i = i + (3 + FieldLen)
                    Else
                        i = i + 4
                    End If
                ElseIf Resp.Substring(i, 2) = "<SKIP_TAG_1>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<RRN_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.RRN = Resp.Substring(i + 2 + 3, FieldLen)
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<TERMINAL_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.TerminalID = Resp.Substring(i + 2 + 3, FieldLen)
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<AFFECTED_AMOUNT_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.AffectedAmount = CInt(Resp.Substring(i + 2 + 3, FieldLen))
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<AMOUNT_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.Amount = CInt(Resp.Substring(i + 2 + 3, FieldLen))
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<CARD_NUMBER_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.CardNumber = Resp.Substring(i + 2 + 3, FieldLen)
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<DATE_TIME_TAG>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    theResponseData.DateAndTime = Resp.Substring(i + 2 + 3, FieldLen)
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<SKIP_TAG_2>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    i = i + (3 + FieldLen)
                ElseIf Resp.Substring(i, 2) = "<SKIP_TAG_3>" Then
                    Dim FieldLen As Integer = CInt(Resp.Substring(i + 2, 3))
                    i = i + (3 + FieldLen)
                End If
            Next

            ' Unlisted codes get fallback texts: -1 gets the no-response texts, and any other gets
            ' the unknown-error texts.
            Index = ResponseCodes.FindIndex(Function(x) x.Code = theResponseData.ResponseCode)
            If Index > -1 Then
                theResponseData.ResponseFa = ResponseCodes(Index).FaDesc
                theResponseData.ResponseEn = ResponseCodes(Index).EnDesc
            Else
                If theResponseData.ResponseCode = -1 Then
                    theResponseData.ResponseFa = "<NO_RESPONSE>"
                    theResponseData.ResponseEn = "<ERROR>"
                Else
                    theResponseData.ResponseFa = "<UNKNOWN_ERROR>"
                    theResponseData.ResponseEn = "<ERROR>"
                End If
            End If

            ' Code 81 returns without raising any event or touching the shift.
            If theResponseData.ResponseCode = 81 Then
                Exit Sub
            End If

            ' A reply missing RRN or terminal ID, or with a zero amount, counts as incomplete: the
            ' shift is closed and code 113 replaces whatever code the terminal sent.
            If theResponseData.RRN Is Nothing OrElse theResponseData.TerminalID Is Nothing OrElse theResponseData.RRN = "" OrElse theResponseData.TerminalID = "" OrElse theResponseData.Amount = 0 Then
                PCPOS.send_transaction_Shift_Close()
                theResponseData.ResponseCode = 113
                theResponseData.ResponseFa = "<INCOMPLETE_RESPONSE>"
                theResponseData.ResponseEn = "<INCOMPLETE_RESPONSE_EN>"
            Else
                ' Only an approval waits for the caller's confirmation before the shift is
                ' settled.
                If theResponseData.ResponseCode = 0 Then
                    TosanIPShift = True
                    WaitVal = True
                    _PosMethodType_Final = _PosMethodType._TrxCancel
                    Ack = False
                    Succeed = True
                    Ack_Result = Nothing
                    WaitCount = 0
                    MaxWait = 300
                    RaiseEvent POSWaitforAck(theResponseData)
                    ' Polls every 200 ms; WaitCount passes MaxWait after 302 sleeps, about 60
                    ' seconds.
                    Do While Not Ack
                        Thread.Sleep(200)
                        If WaitCount > MaxWait Then
                            Exit Do
                        End If
                        WaitCount += 1
                    Loop

                    ' Fails on timeout or on any Ack_Result text, including an empty string.
                    If WaitCount > MaxWait OrElse Ack_Result IsNot Nothing Then
                        Succeed = False
                    End If

                    ' Assigning to a WithEvents field attaches ShiftTimer_Elapsed to this new timer. It
                    ' fires on a thread-pool thread, so a POSResponse raised from there is not on
                    ' the caller's thread.
                    ShiftTimer = New System.Timers.Timer(1000)
                    ShiftTimer.Enabled = True
                    ShiftTimer.Start()

                    If Succeed Then
                        Req = PCPOS.Request
                    Else
                        ' Failure closes the shift now and rewrites the code to 107, so the timer
                        ' will also close rather than open. The description is the caller's text,
                        ' or the wait count followed by a timeout text when that text is empty.
                        PCPOS.send_transaction_Shift_Close()
                        theResponseData.ResponseCode = 107
                        theResponseData.ResponseFa = If(Ack_Result Is Nothing OrElse Ack_Result = "", WaitCount & "<WAIT_TIMEOUT>", Ack_Result)
                        theResponseData.ResponseEn = If(Ack_Result Is Nothing OrElse Ack_Result = "", "<ACK_TIMEOUT>", Ack_Result)
                    End If
                Else
                    If Not Raised Then
                        RaiseEvent POSResponse(theResponseData)
                        Raised = True
                    End If
                End If
            End If

            ' Reached on every path except code 81; after an approval POSResponse is raised here,
            ' about a second before ShiftTimer_Elapsed settles the shift, so that handler normally
            ' finds Raised already set.
            If Not Raised Then
                RaiseEvent POSResponse(theResponseData)
                Raised = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs once per timer: it disables itself, then opens the shift if the final code is 0 and
    ''' closes it otherwise.
    ''' </summary>
    Private Sub ShiftTimer_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles ShiftTimer.Elapsed
        ShiftTimer.Enabled = False
        ShiftTimer.Stop()
        If theResponseData.ResponseCode = 0 Then
            PCPOS.send_transaction_Shift_Open()
        Else
            PCPOS.send_transaction_Shift_Close()
        End If
        If Not Raised Then
            RaiseEvent POSResponse(theResponseData)
            Raised = True
        End If
    End Sub

End Class

#Region "POS SSP1026"
Partial Public Class POSNovin

    ''' <summary>
    ''' Fields of a verify message, held as strings; JsonProperty supplies the JSON names that
    ''' contain spaces.
    ''' </summary>
    Structure TosanVerify

        Public Property STX As String

        <Newtonsoft.Json.JsonProperty("Message Len")>
        Public Property MessageLen As String


        <Newtonsoft.Json.JsonProperty("Message ID")>
        Public Property MessageID As String
        Public Property ETX As String
        Public Property LRC As String

    End Structure

    ''' <summary>
    ''' Request message fields, all strings, serialized by Json.NET under the spaced names given.
    ''' </summary>
    Structure TosanRequest

        Public Property STX As String
        Public Property MessageLen As String

        <Newtonsoft.Json.JsonProperty("Message ID")>
        Public Property MessageID As String

        <Newtonsoft.Json.JsonProperty("Request Type")>
        Public Property RequestType As String

        <Newtonsoft.Json.JsonProperty("Processing Code")>
        Public Property ProcessingCode As String

        <Newtonsoft.Json.JsonProperty("Code Page")>
        Public Property CodePage As String


        <Newtonsoft.Json.JsonProperty("Print Type")>
        Public Property PrintType As String

        <Newtonsoft.Json.JsonProperty("Service Code")>
        Public Property ServiceCode As String


        <Newtonsoft.Json.JsonProperty("Spent Amount")>
        Public Property SpentAmount As String

        <Newtonsoft.Json.JsonProperty("Discount Amount")>
        Public Property DiscountAmount As String

        <Newtonsoft.Json.JsonProperty("Invoice Count")>
        Public Property InvoiceCount As String

        <Newtonsoft.Json.JsonProperty("Invoice No")>
        Public Property InvoiceNo As String

        <Newtonsoft.Json.JsonProperty("Bill ID")>
        Public Property BillID As String

        <Newtonsoft.Json.JsonProperty("Payment ID")>
        Public Property PaymentID As String

        Public Property Tel As String

        <Newtonsoft.Json.JsonProperty("National ID")>
        Public Property NationalID As String

        Public Property Name As String

        <Newtonsoft.Json.JsonProperty("Acc NO")>
        Public Property AccNO As String

        <Newtonsoft.Json.JsonProperty("Charge ID")>
        Public Property ChargeID As String

        Public Property Other As String

        <Newtonsoft.Json.JsonProperty("Print Description")>
        Public Property PrintDescription As String

        Public Property ETX As String
        Public Property LRC As String

    End Structure
End Class
#End Region

Partial Public Class POSNovin
    ''' <summary>
    ''' Message 1321 reply, all fields strings with the defaults shown; when Json.NET fills an
    ''' instance, any property absent from the JSON keeps its default.
    ''' </summary>
    Public Class _Response
        Public Property STX As String = "<STX>"
        Public Property ETX As String = "<ETX>"
        Public Property LRC As String = "<LRC>"

#Region "1321 Methods"


        <Newtonsoft.Json.JsonProperty("Message Len")>
        Public Property MessageLen As String = "<Muser5>"


        <Newtonsoft.Json.JsonProperty("Message ID")>
        Public Property MessageID As String = "1321"
        <Newtonsoft.Json.JsonProperty("Processing Code")>
        Public Property ProcessingCode As String = "<PR100>"
        <Newtonsoft.Json.JsonProperty("Term No")>
        Public Property TermNo As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Merchant No")>
        Public Property MerchantNo As String = "<M100>"
        <Newtonsoft.Json.JsonProperty("Spent Amount")>
        Public Property SpentAmount As String = String.Empty
        Public Property RRN As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Trace No")>
        Public Property TraceNo As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Response Code")>
        Public Property ResponseCode As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Card No")>
        Public Property CardNo As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Card Name")>
        Public Property CardName As String = String.Empty
        Public Property [Date] As String = String.Empty
        Public Property Time As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Response Desc")>
        Public Property ResponseDesc As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Used Discount")>
        Public Property UsedDiscount As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Used Wage")>
        Public Property UsedWage As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Used Loyality")>
        Public Property UsedLoyality As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Discount Amount")>
        Public Property DiscountAmount As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Tip Amount")>
        Public Property TipAmount As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Charge ID")>
        Public Property ChargeID As String = String.Empty
        <Newtonsoft.Json.JsonProperty("Charge Serial")>
        Public Property ChargeSerial As String = String.Empty
        Public Property Other As String = String.Empty
#End Region
    End Class

End Class
