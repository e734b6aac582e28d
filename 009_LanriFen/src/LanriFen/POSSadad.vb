' Drives a sale on a Sadad PC-POS terminal over LAN through the library's PcPosBusiness object and
' reports the outcome through the POSResponse event. PayAmount starts the sale; depending on
' SynchronousTransaction, the result is handled either in PayAmount itself or in
' PCPOS_OnSaleResult when the library raises OnSaleResult. Both paths fill the shared
' m_CurrentResponse, then run the same decision. When NewVerification is on and the sale
' succeeded, they raise POSWaitforAck and poll the public Ack/Ack_Result fields, then send an
' advice or a reversal. The Raised flag makes sure at most one POSResponse is raised per instance.
Imports System.Threading
Imports System.Text
Imports System.Net
Imports System.Net.Sockets
Imports System.Xml
Imports Sadad.PcPos.Core

Namespace LanriFen
Public Class POSSadad

#Region "Vars"


    Private m_EcrSubSystem As _PortType
    ''' <summary>
    ''' Single response object reused for every sale; both result paths overwrite its fields in
    ''' place, so a handler keeping the reference sees later changes.
    ''' </summary>
    Private m_CurrentResponse As POS.POS.POSResponseData
    Private mPCPOSId As String = ""
    Private m_POSPurposes As List(Of POSPurpose)
    Private m_PacketHeaders As New List(Of PacketHeaders)
    Dim ReadFromNetworkPortEncodeing As Encoding
    Dim WriteToNetworkPortEncodeing As Encoding
    ''' <summary>
    ''' Parallel to POSPurposeMsg_Fa and POSPurposeMsg_En by index; the constructor zips the three
    ''' arrays into m_POSPurposes.
    ''' </summary>
    Private POSPurposeCodes As Integer() = New Integer(9) {0, -1, -204, -100, -200, -201, -202, -203, -999, -998}
    Private POSPurposeMsg_Fa As String() = New String(9) {"خطایی وجود ندارد.",
                                                         "خطای نامشخص.",
                                                         "خطای نامشخص.",
                                                         "کابل اتصال پورت RJ45 به درستی متصل نشده است.",
                                                         "دستگاه پوز مشغول است..",
                                                         "تراکنش از طرف بانک پذیرنده لغو شد.",
                                                         "تراکنش به بانک مربوطه ارسال شده است. در صورتی که کاغذ رسید صادر نشد، مجدد تراکنش را به صورت معکوس انجام دهید و شماره پیگیری 8525 را گزارش دهید.",
                                                         "سامانه مالی پاسخ دریافتی نامشخص است. در صورتی که کاغذ رسید صادر نشد، مجدد تراکنش را به صورت معکوس انجام دهید و شماره پیگیری 8525 را گزارش دهید.",
                                                         "",
                                                         ""}
    Private POSPurposeMsg_En As String() = New String(9) {"Success.",
                                                         "Unknown Error.",
                                                         "Unknown Error.",
                                                         "Disconnect the Device.",
                                                         "The device is busy.",
                                                         "Transaction canceled by the merchant.",
                                                         "Transaction sent to linked bank. if the receipt issued please reverse the transaction and contact support with code 8525.",
                                                         "Transaction response is unknown. if the receipt issued please reverse the transaction and contact support with code 8525.",
                                                         "",
                                                         ""}
    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)
    ''' <summary>
    ''' Raised before the confirmation wait starts, so a listener can decide and then set Ack and
    ''' Ack_Result.
    ''' </summary>
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Dim _Address As String
    Dim PortSendData() As Byte = New Byte() {&H45, &HCD, &HF2, &H93, &HDB, &HB5, &H75, &H8E}
    Dim ChkTable(255) As UShort
#End Region

    Dim localEP As EndPoint

    Dim m_Ack As Socket
    ''' <summary>
    ''' Polled every 200 ms during the confirmation wait; setting it True ends the wait early.
    ''' </summary>
    Public Ack As Boolean
    ''' <summary>
    ''' Read after the wait: Nothing means confirm and send the advice, while any other value (even
    ''' "") causes a reversal and becomes the response text when non-empty.
    ''' </summary>
    Public Ack_Result As String

    ''' <summary>
    ''' When True, a successful sale needs a confirmation before the advice is sent, and a failed
    ''' sale is reversed.
    ''' </summary>
    Public NewVerification As Boolean

    Public WaitVal As Boolean

    ''' <summary>
    ''' Guards every RaiseEvent POSResponse; nothing in this class sets it back to False after the
    ''' constructor, so an instance reports only its first outcome.
    ''' </summary>
    Public Raised As Boolean

    ''' <summary>
    ''' Builds the purpose table, then parses _IP as dotted IPv4: each of the first four parts goes
    ''' through CByte, so fewer than four parts, non-numeric text or a part above 255 throws here.
    ''' </summary>
    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)
        Raised = False
        WaitVal = False
        m_POSPurposes = New List(Of POSPurpose)
        For i As Integer = 0 To POSPurposeCodes.Length - 1
            Dim purpose As New POSPurpose
            purpose.Code = POSPurposeCodes(i)
            If POSPurposeMsg_Fa.Length > i Then purpose.Msg_Fa = POSPurposeMsg_Fa(i)
            If POSPurposeMsg_En.Length > i Then purpose.Msg_En = POSPurposeMsg_En(i)
            m_POSPurposes.Add(purpose)
        Next

        m_CurrentResponse = New POS.POS.POSResponseData
        'THe Port is Lan
        m_EcrSubSystem = _PortType.LAN
        Dim bytes As Byte() = New Byte(3) {}
        bytes(0) = CByte(_IP.Split("."c)(0))
        bytes(1) = CByte(_IP.Split("."c)(1))
        bytes(2) = CByte(_IP.Split("."c)(2))
        bytes(3) = CByte(_IP.Split("."c)(3))
        localEP = New IPEndPoint(New IPAddress(bytes), _Port)

        ' Replaces the instance created by the field initializer; because PCPOS is WithEvents, the
        ' OnSaleResult handler moves to this new object.
        PCPOS = New PcPosBusiness()
        PCPOS.IP = _IP
        PCPOS.Port = _Port

        NewVerification = _NewVerification

    End Sub

    Private WithEvents PCPOS As PcPosBusiness = New PcPosBusiness()

    ''' <summary>
    ''' When True, PayAmount only starts AsyncSaleTransaction and the result arrives in
    ''' PCPOS_OnSaleResult; when False, it calls SyncSaleTransaction and handles the result inline.
    ''' </summary>
    Dim SynchronousTransaction As Boolean = True

    Dim LastTransType As TransactionType

    ''' <summary>
    ''' Only the first amount is sent to the terminal. Any exception, including an empty __Amount
    ''' array, leads to the reversal-and-error path in the Catch block.
    ''' </summary>
    Public Sub PayAmount(ByVal __Amount() As Int64, ByVal _PrintTitle() As String, ByVal _PrintText() As String)
        Dim tempDocument As New XmlDocument()

        Try

            LastTransType = TransactionType.CcSale

            PCPOS.Amount = __Amount(0)

            Dim transResult As PosResult

            If SynchronousTransaction = True Then
                PCPOS.AsyncSaleTransaction()
            Else
                transResult = PCPOS.SyncSaleTransaction()

                m_CurrentResponse.CardNumber = transResult.CardNo
                m_CurrentResponse.Date = transResult.TransactionDate
                m_CurrentResponse.ResponseFa = transResult.ResponseCodeMessage
                m_CurrentResponse.RRN = transResult.Rrn
                m_CurrentResponse.TerminalID = transResult.TerminalId
                m_CurrentResponse.Time = transResult.TransactionTime
                m_CurrentResponse.TraceNumber = 0
                m_CurrentResponse.ResponseCode = transResult.ResponseCode
                ' Success with verification: wait for confirmation, then advice or reverse.
                ' Otherwise, success is reported directly, and failure is reversed only when
                ' NewVerification is set.
                If m_CurrentResponse.ResponseCode = 0 AndAlso NewVerification = True Then
                    '-Start
                    WaitVal = True
                    LastTransType = TransactionType.Confirmation
                    Ack = False
                    Dim t As Boolean = True
                    Ack_Result = Nothing
                    Dim i As Integer = 0
                    ' i increments once per 200 ms sleep until it reaches 301, and the loop exits
                    ' on the next pass, so an unanswered wait lasts about 302 × 0.2 s ≈ 60 s.
                    Dim escape As Integer = 300 '60sec / 0.2Sec = 300 times
                    RaiseEvent POSWaitforAck(m_CurrentResponse)
                    Do While Ack = False
                        Thread.Sleep(200)
                        If i > escape Then
                            Exit Do
                        Else
                            i = i + 1
                        End If
                    Loop
                    ' Only on this synchronous path does a timeout fill Ack_Result, so its
                    ' response text is this message rather than the seconds count.
                    If i > escape AndAlso Ack_Result Is Nothing Then Ack_Result = "No OK from Device in to long"
                    If i > escape OrElse Ack_Result IsNot Nothing Then
                        t = False
                    End If
                    If t Then
                        PCPOS.AdviceTransaction()
                        If Raised = False Then
                            RaiseEvent POSResponse(m_CurrentResponse)
                            Raised = True
                        End If
                    Else
                        PCPOS.ReverseTransaction()
                        ' 107 marks a sale that was approved but then reversed for lack of
                        ' confirmation; it replaces the terminal's 0.
                        m_CurrentResponse.ResponseCode = 107
                        ' A timeout sets Ack_Result to the no-confirmation text. In VB, Nothing compares
                        ' equal to "", so an empty Ack_Result gets the timeout text.
                        m_CurrentResponse.ResponseFa = If(Ack_Result = "", (CStr(i) + "ثانیه تایید از سرور دریافت نشد."), Ack_Result)
                        m_CurrentResponse.ResponseEn = If(Ack_Result = "", "Transaction response Time Out.", Ack_Result)

                        If Raised = False Then
                            RaiseEvent POSResponse(m_CurrentResponse)
                            Raised = True
                        End If
                    End If
                    '-END
                Else
                    If m_CurrentResponse.ResponseCode = 0 Then
                        If Raised = False Then
                            RaiseEvent POSResponse(m_CurrentResponse)
                            Raised = True
                        End If
                    Else
                        If NewVerification = True Then
                            PCPOS.ReverseTransaction()
                        End If
                        If Raised = False Then
                            RaiseEvent POSResponse(m_CurrentResponse)
                            Raised = True
                        End If
                    End If
                End If
            End If

        Catch ex As Exception

            ' A reversal is attempted on any exception, even before the terminal was reached. Its
            ' own failure is recorded and the error response is still raised.
            Dim reversed As Boolean = True
            Try
                'ReversTransaction
                PCPOS.ReverseTransaction()
            Catch exp2 As Exception
                reversed = False
            End Try
            ex.Source = "sadad|PayAmount"
            P.F.ErrorReport.ExceptionHandler(ex, False)

            Dim V_Respone As New POS.POS.POSResponseData()
            ' 100 marks a sale that failed with an exception. The text is the reversal message if
            ' ReverseTransaction returned normally, otherwise entry 7 of the purpose messages.
            V_Respone.ResponseCode = 100
            V_Respone.ResponseFa = If(reversed, "پرداخت از دستگاه سداد با خطا روبرو شده است . برای اطمینان از برقراری تراکنش پول برگشت داده شده است", POSPurposeMsg_Fa(7))
            V_Respone.ResponseEn = If(reversed, "Payment Has Failed.", POSPurposeMsg_En(7))
            ' Reports the total of all amounts, while only __Amount(0) was charged; an empty array
            ' sums to 0.
            V_Respone.Amount = CInt(__Amount.Sum())

            If Raised = False Then
                RaiseEvent POSResponse(V_Respone)
                Raised = True
            End If
        End Try

        ' Every call, successful or not, blocks the caller for a further second before returning.
        Thread.Sleep(1000)
    End Sub

    Public Sub Port_Dispose()
        PCPOS.Dispose()
    End Sub

    ''' <summary>
    ''' Result path for the asynchronous sale. It copies the PosResult into m_CurrentResponse and
    ''' then follows the same confirm/advice/reverse rules as the synchronous branch of PayAmount.
    ''' </summary>
    Private Sub PCPOS_OnSaleResult(sender As Object, result As PosResult) Handles PCPOS.OnSaleResult
        m_CurrentResponse.CardNumber = result.CardNo
        m_CurrentResponse.Date = result.TransactionDate
        m_CurrentResponse.ResponseFa = result.ResponseCodeMessage
        m_CurrentResponse.RRN = result.Rrn
        m_CurrentResponse.TerminalID = result.TerminalId
        m_CurrentResponse.Time = result.TransactionTime
        m_CurrentResponse.TraceNumber = 0
        m_CurrentResponse.ResponseCode = result.ResponseCode

        Dim doAdvice As Boolean = m_CurrentResponse.ResponseCode = 0 AndAlso NewVerification = True
        If doAdvice Then
            WaitVal = True
            LastTransType = TransactionType.Confirmation
            Ack = False
            Dim t As Boolean = True
            Ack_Result = Nothing
            Dim i As Integer = 0
            Dim escape As Integer = 300 '60sec / 0.2Sec = 300 times
            RaiseEvent POSWaitforAck(m_CurrentResponse)
            ' Adds one second before polling, so the longest wait here is about 61 s.
            Thread.Sleep(1000)
            Do While Ack = False
                Thread.Sleep(200)
                If i > escape Then
                    Exit Do
                Else
                    i = i + 1
                End If
            Loop
            If i > escape OrElse Ack_Result IsNot Nothing Then
                t = False
            End If
            If t Then
                PCPOS.AdviceTransaction()
                ' Invoking an empty delegate at Background priority blocks until the WPF
                ' dispatcher has drained higher-priority work; this needs Application.Current, so
                ' it only works inside a WPF application.
                System.Windows.Application.Current.Dispatcher.Invoke(System.Windows.Threading.DispatcherPriority.Background, New ThreadStart(Sub()
                                                                                                                                         End Sub))

                If Raised = False Then
                    RaiseEvent POSResponse(m_CurrentResponse)
                    Raised = True
                End If
            Else
                PCPOS.ReverseTransaction()
                m_CurrentResponse.ResponseCode = 107
                ' Here a timeout leaves Ack_Result Nothing, which equals "", so the count is used:
                ' after a full wait, i is 301 and the Persian text begins with "301".
                m_CurrentResponse.ResponseFa = If(Ack_Result = "", (CStr(i) + "ثانیه تایید از سرور دریافت نشد."), Ack_Result)
                m_CurrentResponse.ResponseEn = If(Ack_Result = "", "Transaction response Time Out.", Ack_Result)

                If Raised = False Then
                    RaiseEvent POSResponse(m_CurrentResponse)
                    Raised = True
                End If
            End If
        Else
            If m_CurrentResponse.ResponseCode = 0 Then
                If Raised = False Then
                    RaiseEvent POSResponse(m_CurrentResponse)
                    Raised = True
                End If
            Else
                ' A declined or failed sale is reversed only in verification mode; either way the
                ' terminal's code and message are reported unchanged.
                If NewVerification = True Then
                    PCPOS.ReverseTransaction()
                End If
                If Raised = False Then
                    RaiseEvent POSResponse(m_CurrentResponse)
                    Raised = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only LAN is ever assigned in this class, in the constructor.
    ''' </summary>
    Public Enum _PortType
        Serial
        LAN
    End Enum
    Private Structure POSPurpose
        Dim Code As Integer
        Dim Msg_Fa As String
        Dim Msg_En As String
    End Structure
    Private Structure PacketHeaders
        Dim Header As String
        Dim HeaderData As String
    End Structure
    Private Structure KeyValuePair
        Dim Key As String
        Dim Value As String
    End Structure
    ''' <summary>
    ''' Recorded in LastTransType: CcSale when a sale starts and Confirmation once the confirmation
    ''' wait begins.
    ''' </summary>
    Private Enum TransactionType
        CcSale
        Confirmation
    End Enum

End Class
End Namespace
