' Runs a card payment on an external terminal through the OmidPayPcPos library and reports the
' result through events. Both constructors build the same table of error codes with Persian and
' English texts. The LAN constructor also stores the terminal's IP and port. PayAmount is the main
' path: it sends the amount in one step or two steps, depending on NewVerification, and copies the
' library's reply into _TheBasePOSResponseData. In two-step mode it raises POSWaitforAck and polls
' the public Ack and Ack_Result fields, which the caller sets, before it verifies or reverses the
' transaction. Raised is cleared only in the constructors, so POSResponse fires at most once per
' instance.
Imports System.Threading
Imports System.Text
Imports System.Xml
Imports OmidPayPcPos.OmidPayPcPosClass
Imports OmidPayPcPos
Imports Microsoft.Expression.Encoder.Devices
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports System.IO.Ports

Public Class POSOmidPay
    Private _CurrentPortType As _PortType
    ''' <summary>
    ''' One record is reused for every call. PayAmount overwrites its fields in place, and
    ''' POSResponse and POSWaitforAck pass this same object.
    ''' </summary>
    Private _TheBasePOSResponseData As POS.POS.POSResponseData
    Private _LastSerialNo As String = ""
    Private _POSErrorList As List(Of _POSError)
    Private _TraceNo As List(Of _POSTraceCRC) = New List(Of _POSTraceCRC)

    Private _Utf8Text As Encoding
    Private _Ibm437Text As Encoding

    ''' <summary>
    ''' These three arrays are parallel: the same index gives one error's code, Persian text and
    ''' English text. The constructors merge them into _POSErrorList.
    ''' </summary>
    Private _LAC_Error_Code() As Integer
    Private _LAC_Error_FA() As String
    Private _LAC_Error_EN() As String

    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Private _Verification As String
    Private _CRCTable(255) As UShort
    ''' <summary>
    ''' The caller sets Ack to True to end PayAmount's wait. Any non-Nothing Ack_Result, even an
    ''' empty string, makes PayAmount reverse the transaction instead of verifying it.
    ''' </summary>
    Public Ack As Boolean
    Public Ack_Result As String
    ''' <summary>
    ''' When True, PayAmount uses the library's two-step calls: transaction, then a separate verify
    ''' or reverse.
    ''' </summary>
    Public NewVerification As Boolean
    ''' <summary>
    ''' Set to True only when PayAmount starts waiting for the caller's acknowledgement.
    ''' </summary>
    Public WaitVal As Boolean
    ''' <summary>
    ''' Set to True after the first POSResponse event. Each RaiseEvent in PayAmount checks it first.
    ''' </summary>
    Public Raised As Boolean
    Private _PrintStep As _printStepEnums

    Enum _PortType As Integer
        Serial
        LAN
    End Enum
    Private Structure _POSError
        Public Code As Integer
        Public FA As String
        Public EN As String

    End Structure
    Private Enum _printStepEnums As Integer
        PrintStart
        WaittoPrint
    End Enum

    Private Structure _POSTraceCRC
        Public ECR As String
        Public Trace As String
    End Structure
    Private Structure _POSKeyValue
        Public Key As String
        Public Value As String
    End Structure
    ''' <summary>
    ''' The constructors replace this instance. PayAmount uses the replacement for every library
    ''' call.
    ''' </summary>
    Dim WithEvents PCPOS As New OmidPayPcPosClass
    ''' <summary>
    ''' Builds the error table, sets up the encodings and marks the port type as Serial. Of the
    ''' parameters, only _NewVerification is stored.
    ''' </summary>
    Public Sub New(ByVal _COMName As String, ByVal _NewVerification As Boolean, ByVal _SerialNo As String, ByVal _AcceptorID As String, ByVal _TerminalNo As String)
        Dim _POSError As _POSError
        Raised = False
        WaitVal = False

        ' Code page 65001 is UTF-8. IBM437 is the original PC OEM code page.
        _Utf8Text = Encoding.GetEncoding(65001)
        _Ibm437Text = Encoding.GetEncoding("IBM437")
        _POSErrorList = New List(Of _POSError)

        ReDim _LAC_Error_Code(9)
        _LAC_Error_Code(0) = 0
        _LAC_Error_Code(1) = -1
        _LAC_Error_Code(2) = -204
        _LAC_Error_Code(3) = -100
        _LAC_Error_Code(4) = -200
        _LAC_Error_Code(5) = -201
        _LAC_Error_Code(6) = -202
        _LAC_Error_Code(7) = -203
        _LAC_Error_Code(8) = -999
        _LAC_Error_Code(9) = -998

        ReDim _LAC_Error_FA(0 To 9)
        _LAC_Error_FA(0) = ChrW(1578) & ChrW(1587) & ChrW(1608) & ChrW(1578) & ChrW(1587) & ChrW(1608) & ChrW(1740) & ChrW(1607) & ChrW(32) & ChrW(1580) & ChrW(1575) & ChrW(1585) & ChrW(1740)
        _LAC_Error_FA(1) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1587) & ChrW(1610) & ChrW(1587) & ChrW(1578) & ChrW(1605)
        _LAC_Error_FA(2) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1587) & ChrW(1610) & ChrW(1587) & ChrW(1578) & ChrW(1605)
        _LAC_Error_FA(3) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1576) & ChrW(1575) & ChrW(1586) & ChrW(1582) & ChrW(1608) & ChrW(1575) & ChrW(1606) & ChrW(1610)
        _LAC_Error_FA(4) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(5) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(6) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(7) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1576) & ChrW(1575) & ChrW(1586) & ChrW(1582) & ChrW(1608) & ChrW(1575) & ChrW(1606) & ChrW(1610)
        _LAC_Error_FA(8) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1582) & ChrW(1575) & ChrW(1606) & ChrW(1711) & ChrW(1740)
        _LAC_Error_FA(9) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1582) & ChrW(1575) & ChrW(1606) & ChrW(1711) & ChrW(1740)

        ReDim _LAC_Error_EN(0 To 9)
        _LAC_Error_EN(0) = "Find running settlement"
        _LAC_Error_EN(1) = "Error On Sal"
        _LAC_Error_EN(2) = "Error On Sal"
        _LAC_Error_EN(3) = "Error On abzdakht"
        _LAC_Error_EN(4) = "Error On Precent"
        _LAC_Error_EN(5) = "Error On Precent"
        _LAC_Error_EN(6) = "Error On Precent"
        _LAC_Error_EN(7) = "Error On abzdakht"
        _LAC_Error_EN(8) = "Error On InternelID"
        _LAC_Error_EN(9) = "Error On InternelID"

        ' The length checks let the FA and EN arrays be shorter than the code array. In that case
        ' an entry keeps Nothing for its missing text. Here all three arrays hold 10 entries.
        For i = 0 To _LAC_Error_Code.Length - 1
            _POSError = New _POSError
            _POSError.Code = _LAC_Error_Code(i)
            If _LAC_Error_FA.Length > i Then
                _POSError.FA = _LAC_Error_FA(i)
            End If
            If _LAC_Error_EN.Length > i Then
                _POSError.EN = _LAC_Error_EN(i)
            End If
            _POSErrorList.Add(_POSError)
        Next


        _TheBasePOSResponseData = New POS.POS.POSResponseData

        _CurrentPortType = _PortType.Serial

        PCPOS = New OmidPayPcPosClass

        Me.NewVerification = _NewVerification

    End Sub

    ''' <summary>
    ''' Builds the same error table as the serial constructor. It also keeps the terminal's IPv4
    ''' address and port, which PayAmount passes to the library.
    ''' </summary>
    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)

        Dim _POSError As _POSError
        Dim _IPBytes() As Byte
        Raised = False
        WaitVal = False

        _POSErrorList = New List(Of _POSError)

        ReDim _LAC_Error_Code(9)
        _LAC_Error_Code(0) = 0
        _LAC_Error_Code(1) = -1
        _LAC_Error_Code(2) = -204
        _LAC_Error_Code(3) = -100
        _LAC_Error_Code(4) = -200
        _LAC_Error_Code(5) = -201
        _LAC_Error_Code(6) = -202
        _LAC_Error_Code(7) = -203
        _LAC_Error_Code(8) = -999
        _LAC_Error_Code(9) = -998

        ReDim _LAC_Error_FA(0 To 9)
        _LAC_Error_FA(0) = ChrW(1578) & ChrW(1587) & ChrW(1608) & ChrW(1578) & ChrW(1587) & ChrW(1608) & ChrW(1740) & ChrW(1607) & ChrW(32) & ChrW(1580) & ChrW(1575) & ChrW(1585) & ChrW(1740)
        _LAC_Error_FA(1) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1587) & ChrW(1610) & ChrW(1587) & ChrW(1578) & ChrW(1605)
        _LAC_Error_FA(2) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1587) & ChrW(1610) & ChrW(1587) & ChrW(1578) & ChrW(1605)
        _LAC_Error_FA(3) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1576) & ChrW(1575) & ChrW(1586) & ChrW(1582) & ChrW(1608) & ChrW(1575) & ChrW(1606) & ChrW(1610)
        _LAC_Error_FA(4) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(5) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(6) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1662) & ChrW(1585) & ChrW(1583) & ChrW(1575) & ChrW(1582) & ChrW(1578)
        _LAC_Error_FA(7) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1583) & ChrW(1585) & ChrW(32) & ChrW(1576) & ChrW(1575) & ChrW(1586) & ChrW(1582) & ChrW(1608) & ChrW(1575) & ChrW(1606) & ChrW(1610)
        _LAC_Error_FA(8) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1582) & ChrW(1575) & ChrW(1606) & ChrW(1711) & ChrW(1740)
        _LAC_Error_FA(9) = ChrW(1582) & ChrW(1591) & ChrW(1575) & ChrW(32) & ChrW(1582) & ChrW(1575) & ChrW(1606) & ChrW(1711) & ChrW(1740)

        ReDim _LAC_Error_EN(0 To 9)
        _LAC_Error_EN(0) = "Find running settlement"
        _LAC_Error_EN(1) = "Error On Sal"
        _LAC_Error_EN(2) = "Error On Sal"
        _LAC_Error_EN(3) = "Error On abzdakht"
        _LAC_Error_EN(4) = "Error On Precent"
        _LAC_Error_EN(5) = "Error On Precent"
        _LAC_Error_EN(6) = "Error On Precent"
        _LAC_Error_EN(7) = "Error On abzdakht"
        _LAC_Error_EN(8) = "Error On InternelID"
        _LAC_Error_EN(9) = "Error On InternelID"

        For i = 0 To _LAC_Error_Code.Length - 1
            _POSError = New _POSError
            _POSError.Code = _LAC_Error_Code(i)
            If _LAC_Error_FA.Length > i Then
                _POSError.FA = _LAC_Error_FA(i)
            End If
            If _LAC_Error_EN.Length > i Then
                _POSError.EN = _LAC_Error_EN(i)
            End If
            _POSErrorList.Add(_POSError)
        Next

        _TheBasePOSResponseData = New POS.POS.POSResponseData

        _CurrentPortType = _PortType.LAN
        ReDim _IPBytes(3)

        _IPBytes(0) = _IP.Split(".")(0)
        _IPBytes(1) = _IP.Split(".")(1)
        _IPBytes(2) = _IP.Split(".")(2)
        _IPBytes(3) = _IP.Split(".")(3)

        ' _TcpEndPoint is built from the parsed bytes. PayAmount does not use it; it passes _IP
        ' and _Port to the library instead.
        _TcpEndPoint = New IPEndPoint(New System.Net.IPAddress(_IPBytes), _Port)
        PCPOS = New OmidPayPcPosClass
        Me._IP = _IP
        Me._Port = _Port
        Me.NewVerification = _NewVerification
    End Sub
    Dim _TcpEndPoint As EndPoint
    Dim _TCPSocket As Socket
    Private _TcpInBuffer() As Byte = {&H45, &HCD, &HF2, &H93, &HDB, &HB5, &H75, &H8E}
    Private _IP As String
    Private _Port As String

    ''' <summary>
    ''' Only __Amount(0) is sent to the terminal. The error path reports the sum of all the entries.
    ''' </summary>
    Public Sub PayAmount(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String)


        Dim _Result As OmidPayPcPos.ResponseJson

        Try
            ' Reset to PrintStart at the start of each call. It moves to WaittoPrint only when the
            ' two-step wait begins.
            _PrintStep = _printStepEnums.PrintStart
            ' DoTcpTransaction2Step leaves the transaction waiting for verifyTransaction2Step or
            ' reverseTransaction2Step, which are called further down.
            If NewVerification Then
                _Result = PCPOS.DoTcpTransaction2Step(_IP, _Port, CStr(__Amount(0)))
            Else
                _Result = PCPOS.DoTcpTransaction(_IP, _Port, CStr(__Amount(0)))
            End If

            ' Keeps the first 6 and last 4 characters. A 16-digit card gives 6 digits, 6 stars and
            ' 4 digits. A card number shorter than 10 characters, or Nothing, is stored as an
            ' empty string.
            _TheBasePOSResponseData.CardNumber = If(_Result.CardNo IsNot Nothing AndAlso _Result.CardNo.Length >= 10, _Result.CardNo.Substring(0, 6) + "******" + _Result.CardNo.Substring(_Result.CardNo.Length - 4, 4), "")

            ' The unmasked number is kept next to the masked CardNumber.
            _TheBasePOSResponseData.CardNumberFull = _Result.CardNo

            ' The year is the current year of the Persian calendar, and only the zeros take
            ' digits. A Date of 215 renders as "<year>/02/15".
            _TheBasePOSResponseData.Date = CStr(New System.Globalization.PersianCalendar().GetYear(Now)) & CInt(_Result.Date).ToString("/00/00")

            _TheBasePOSResponseData.ResponseFa = _Result.ErrorDescription

            _TheBasePOSResponseData.RRN = _Result.RRN

            _TheBasePOSResponseData.TerminalID = _Result.TermNo

            ' Keeps the text before the first dot. For example, "14:25:30.123" becomes "14:25:30".
            _TheBasePOSResponseData.Time = _Result.Time.Split(".")(0)

            _TheBasePOSResponseData.TraceNumber = _Result.TraceNo

            ' The amount the library reports as spent is copied into both Amount and
            ' AffectedAmount, in place of the requested amount.
            _TheBasePOSResponseData.Amount = _Result.SpentAmount

            _TheBasePOSResponseData.AffectedAmount = _Result.SpentAmount
            _TheBasePOSResponseData.ResponseCode = _Result.ResponseCode
            ' Built the same way as Date and Time, joined with " - ".
            _TheBasePOSResponseData.DateAndTime = CStr(New System.Globalization.PersianCalendar().GetYear(Now)) & CInt(_Result.Date).ToString("/00/00") & " - " & _Result.Time.Split(".")(0)

            ' Only a successful two-step transaction waits for the caller. Every other case goes
            ' to the Else branch.
            If _TheBasePOSResponseData.ResponseCode = 0 AndAlso NewVerification Then
                WaitVal = True
                _PrintStep = _printStepEnums.WaittoPrint
                Ack = False
                Dim verify As Boolean = True

                Ack_Result = Nothing
                Dim i As Integer = 0
                ' Each poll sleeps 200 ms. The loop exits once i passes 300. With no Ack, i ends
                ' at 301 after 302 sleeps, which is about 60.4 seconds.
                Dim maxWaitPolls As Integer = 300
                ' The event is raised before polling starts, so a handler can inspect the data and
                ' set Ack or Ack_Result.
                RaiseEvent POSWaitforAck(_TheBasePOSResponseData)

                While Ack = False
                    Thread.Sleep(200)
                    If i > maxWaitPolls Then
                        Exit While
                    Else
                        i = i + 1
                    End If
                End While
                ' Verification happens only when Ack arrived in time and Ack_Result stayed
                ' Nothing. A timeout or any rejection text leads to reversal.
                If i > maxWaitPolls OrElse Ack_Result IsNot Nothing Then
                    verify = False
                End If

                If verify Then
                    PCPOS.verifyTransaction2Step()
                    If Not Raised Then
                        RaiseEvent POSResponse(_TheBasePOSResponseData)
                        Raised = True
                    End If
                Else
                    ' After the reversal, the shared record is rewritten as code 107. The caller's
                    ' Ack_Result becomes the message when it is non-empty.
                    Dim ret As Integer = PCPOS.reverseTransaction2Step()
                    _TheBasePOSResponseData.ResponseCode = 107
                    ' With no usable Ack_Result, the Persian text is a fixed message prefixed by
                    ' the poll count i. For example, it starts with "301" after a timeout.
                    _TheBasePOSResponseData.ResponseFa = If(Ack_Result IsNot Nothing AndAlso Ack_Result <> "", Ack_Result, CStr(i) + "پاسخی از پایانه دریافت نشد")
                    _TheBasePOSResponseData.ResponseEn = If(Ack_Result IsNot Nothing AndAlso Ack_Result <> "", Ack_Result, "No response from terminal")
                    If Not Raised Then
                        RaiseEvent POSResponse(_TheBasePOSResponseData)
                        Raised = True
                    End If
                End If
            Else
                ' Reached for one-step transactions with any code, and for two-step transactions
                ' that failed. A zero code is reported as it is.
                If _TheBasePOSResponseData.ResponseCode = 0 Then
                    If Not Raised Then
                        RaiseEvent POSResponse(_TheBasePOSResponseData)
                        Raised = True
                    End If
                Else

                    ' A failed two-step transaction is reversed before the failure is reported. A
                    ' failed one-step transaction is only reported.
                    If NewVerification Then
                        Dim ret As Integer = PCPOS.reverseTransaction2Step()
                    End If
                    If Not Raised Then
                        RaiseEvent POSResponse(_TheBasePOSResponseData)
                        Raised = True
                    End If
                End If

            End If


        Catch ex As Exception
            ' A reversal is attempted on any exception, even in one-step mode. Its own failure is
            ' ignored so the error can still be logged and reported.
            Try
                PCPOS.reverseTransaction2Step()
            Catch exx As Exception

            End Try
            ex.Source = "PayAmount"
            Runtime.ErrorLogger.LogException(ex, False)
            ' A fresh record carries the connection error, code 100, so the shared
            ' _TheBasePOSResponseData keeps whatever the library last returned.
            Dim _theError As POS.POS.POSResponseData = New POS.POS.POSResponseData
            _theError.ResponseCode = 100
            _theError.ResponseFa = "خطا در برقراری ارتباط با پایانه پرداخت"
            _theError.ResponseEn = "There is a problem connecting to the POS"
            _theError.Amount = __Amount.Sum()
            If Not Raised Then
                RaiseEvent POSResponse(_theError)
                Raised = True
            End If
        End Try

        ' Every path through PayAmount, including the error path, ends with this one-second pause.
        Thread.Sleep(1000)
    End Sub
    Public Sub Port_Dispose()

    End Sub
End Class

