Imports System.IO.Ports
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports CalraRel.Runtime

''' <summary>
''' The card-terminal exchange that POSMellat and POSIranKish share. The sale goes out as TlvNode
''' fields in the terminal's RP28 frame, as POSParsian writes it, over TCP or over a serial line at
''' 19200 baud. An approval then waits, under NewVerification, for the cashier's Ack through
''' POSWaitforAck (about 60 s, as the other drivers wait) and is confirmed, or reversed and reported
''' as code 107. A link failure is code 100. POSResponse is raised once a sale.
''' </summary>
Public MustInherit Class POSTlv

    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)

    Public Ack As Boolean
    Public Ack_Result As String
    Public WaitVal As Boolean
    Public NewVerification As Boolean

    Private EP As IPEndPoint
    Private COMName As String
    Private Client As TcpClient
    Private Port As SerialPort
    Private Link As IO.Stream
    Private Shared ReadOnly Enc As Encoding = Encoding.GetEncoding("iso-8859-1")

    Protected Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)
        EP = New IPEndPoint(IPAddress.Parse(_IP), _Port)
        NewVerification = _NewVerification
    End Sub

    Protected Sub New(ByVal _COMName As String, ByVal _NewVerification As Boolean)
        COMName = _COMName
        NewVerification = _NewVerification
    End Sub

    ''' <summary>
    ''' The fields every sale carries: process code, total amount and the receipt's title=text lines.
    ''' </summary>
    Protected Shared Function SaleFields(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String) As TlvNode
        Dim Fields As New TlvNode
        Fields.AddEntry("PC", "00")
        Fields.AddEntry("TA", CStr(__Amount.Sum))
        If _PrintTitle IsNot Nothing AndAlso _PrintText IsNot Nothing Then
            For i As Integer = 0 To Math.Min(_PrintTitle.Length, _PrintText.Length) - 1
                Fields.AddEntry("D1", _PrintTitle(i) & "=" & _PrintText(i))
            Next
        End If
        Return Fields
    End Function

    Protected Sub Sell(ByVal Fields As TlvNode, ByVal Amount As Long)
        Dim Result As POS.POS.POSResponseData
        Try
            If EP IsNot Nothing Then
                Client = New TcpClient()
                Client.Connect(EP)
                Client.ReceiveTimeout = 120000
                Link = Client.GetStream()
            Else
                Port = New SerialPort(COMName, 19200, Parity.None, 8, StopBits.One)
                Port.ReadTimeout = 120000
                Port.Open()
                Link = Port.BaseStream
            End If
            Fields.AddEntry("TG", "0")
            Dim Answer As TlvNode = Send(Fields.ToString(), True)
            Result = New POS.POS.POSResponseData
            Result.ResponseCode = CInt(Answer.GetValue("RC"))
            Result.ResponseFa = Answer.GetValue("RM")
            Result.ResponseEn = Answer.GetValue("RM")
            Result.TraceNumber = Answer.GetValue("TN")
            Result.CardNumber = Answer.GetValue("PD")
            Result.TerminalID = Answer.GetValue("OP")
            Result.RRN = Answer.GetValue("HA")
            Result.SNumber = Answer.GetValue("XS")
            Result.Amount = CInt(Amount)
            If IsNumeric(Answer.GetValue("TA")) Then Result.AffectedAmount = CInt(Answer.GetValue("TA"))
            Result.DateAndTime = Answer.GetValue("XD")
            Result.Date = Result.DateAndTime.Split("-"c)(0)
            If Result.DateAndTime.Contains("-") Then Result.Time = Result.DateAndTime.Split("-"c)(1)

            If Result.ResponseCode = 0 Then
                Dim Confirmed As Boolean = True
                If NewVerification Then
                    WaitVal = True
                    Ack = False
                    Ack_Result = Nothing
                    RaiseEvent POSWaitforAck(Result)
                    Dim i As Integer = 0
                    While Not Ack AndAlso i <= 300
                        Thread.Sleep(200)
                        i += 1
                    End While
                    Confirmed = Ack AndAlso Ack_Result Is Nothing
                End If
                Dim FollowUp As New TlvNode
                If Not Confirmed Then FollowUp.AddEntry("RP", "0")
                FollowUp.AddEntry("XS", Result.SNumber)
                FollowUp.AddEntry("TG", "0")
                Send(FollowUp.ToString(), False)
                If Not Confirmed Then
                    Result.ResponseCode = 107
                    Result.ResponseFa = If(Ack_Result Is Nothing OrElse Ack_Result = "", "خطا در تسویه", Ack_Result)
                    Result.ResponseEn = If(Ack_Result Is Nothing OrElse Ack_Result = "", "THERE IS A SETTELMENT ERROR.", Ack_Result)
                End If
            End If
        Catch ex As Exception
            ex.Source = Me.GetType().Name
            ErrorLogger.LogException(ex, False)
            Result = New POS.POS.POSResponseData
            Result.ResponseCode = 100
            Result.ResponseFa = "ارتباط با پایانه فروش برقرار نشد"
            Result.ResponseEn = "COMMUNICATION WITH POS TERMINAL FAILED."
            Result.Amount = CInt(Amount)
        End Try
        PortClose()
        RaiseEvent POSResponse(Result)
    End Sub

    ''' <summary>
    ''' Writes a request and reads the answer: its length, "RP28&amp;TG", the body's length, the
    ''' response code (returned as the RC field) and the fields.
    ''' </summary>
    Private Function Send(ByVal Body As String, ByVal WithLength As Boolean) As TlvNode
        Write(Body, WithLength)
        Dim Text As String = Enc.GetString(ReadBytes(CInt(Enc.GetString(ReadBytes(4)))))
        Dim Answer As New TlvNode
        Answer.AddEntry("RC", Text.Substring(10, 2))
        Return Answer.Open(Text.Substring(12))
    End Function

    ''' <summary>
    ''' A sale goes with its four-digit length in front, a follow-up without.
    ''' </summary>
    Private Sub Write(ByVal Body As String, ByVal WithLength As Boolean)
        Dim Frame As String = "RP28&TG" & Body.Length.ToString("000") & Body
        If WithLength Then Frame = Frame.Length.ToString("0000") & Frame
        Dim Bytes As Byte() = Enc.GetBytes(Frame)
        Link.Write(Bytes, 0, Bytes.Length)
    End Sub

    Private Function ReadBytes(ByVal Count As Integer) As Byte()
        Dim Buffer(Count - 1) As Byte
        Dim Read As Integer = 0
        While Read < Count
            Dim n As Integer = Link.Read(Buffer, Read, Count - Read)
            If n <= 0 Then Throw New IO.EndOfStreamException("POS closed the link")
            Read += n
        End While
        Return Buffer
    End Function

    ''' <summary>
    ''' Ends the session with the terminal (V1, as POSParsian ends it) if a link is still open, then
    ''' closes it. Returns False when there was nothing to end.
    ''' </summary>
    Public Function Port_Dispose() As Boolean
        Try
            If Link Is Nothing Then Return False
            Dim Fields As New TlvNode
            Fields.AddEntry("V1", "0")
            Fields.AddEntry("TG", "0")
            Write(Fields.ToString(), False)
            Return True
        Catch ex As Exception
            Return False
        Finally
            PortClose()
        End Try
    End Function

    Public Sub PortClose()
        If Client IsNot Nothing Then Client.Close()
        If Port IsNot Nothing Then Port.Close()
        Client = Nothing
        Port = Nothing
        Link = Nothing
    End Sub

End Class
