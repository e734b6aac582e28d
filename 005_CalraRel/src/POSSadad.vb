' Drives a PC-POS card terminal over the network for one sale at a time and reports the outcome
' through events. The constructor builds a status-code table and points the PcPosBusiness instance
' at the terminal's IP and port. PayAmount pings the terminal, then runs the sale either
' asynchronously, finishing in PCPOS_OnSaleResult, or synchronously in place. Both paths fill the
' shared SaleResponse. When NewVerification is on, they raise POSWaitforAck and poll the public
' Ack and Ack_Result fields before confirming or reversing the sale. The public Raised flag keeps
' POSResponse from firing more than once until the caller clears it.
Imports System.Threading
Imports System.Text
Imports System.IO.Ports
Imports System.Windows.Forms
Imports Sadad.PcPos.Core
Imports CalraRel.Runtime

Public Class POSSadad

    Private V_PortName As _PortType

    Private SaleResponse As POS.POS.POSResponseData
    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Private V_Port_PosStauscodes As String = ""
    Private PosStatuscodes As List(Of ResponseMessage)
    Private POPPinResponses As New List(Of TextPair)
    Enum _PortType
        Serial = 0
        LAN = 1
    End Enum
    Private Enum OperationState
        Idle
        AwaitingAck
    End Enum
    Private WordEncoder As Encoding
    Private Latin1Encoder As Encoding
    ''' <summary>
    ''' These three parallel arrays are read by index in the constructor, so entry i of each must
    ''' describe the same status. For example, -201 sits at index 5 and pairs with CANCELED BY USER
    ''' and the sixth shown text.
    ''' </summary>
    Private POSStatusCodeValues As Integer() = {0, -1, -204, -100, -200, -201, -202, -203, -999, -998}
    Private POSStatuses_Real As String() = {"RECEIPT PRINTED OK", "INCOMPLETE OR ABORTED OPERATION", "INCOMPLETE OR ABORTED OPERATION", "INCOMPLETE OPERATION (NO BANK STATUS)", "TERMINAL PIN PAD MALFUNCTION", "CANCELED BY USER", "TERMINAL BUSY", "TERMINAL NOT SUPPORTED THIS OPERATION", "HOST NOT AVAILABLE", "PCPOS NOT AVAILABLE"}
    Private POSStatuses_Show As String() = {"با موفقیت انجام شد", "عملیات نا تمام-تراکنش ناموفق", "عملیات نا تمام-قطع ارتباط پایانه با سرور", "عملیات نا تمام-عدم صحت در کارت خوان", "عملیات نا تمام-خطای کارت خوان", "عملیات نا تمام-انصراف توسط کاربر", "تکرار تراکنش", "عملیات نامعتبر", "اینترنت بانک در دسترس نیست", "سامانه پرداخت در دسترس نیست"}
    Private Structure LabelPair
        Public Label As String
        Public Content As String
    End Structure
    Private Structure ResponseMessage
        Public Code As Integer
        Public StatusText As String
        Public ShownText As String
    End Structure
    Private Structure TextPair
        Public Name As String
        Public Text As String
    End Structure
    Private ReceivedText As String
    Private KeyBytes As Byte() = {0, 0, 0, 0, 0, 0, 0, 0}
    Private POSEndPoint As Net.EndPoint
    Private POSSocket As Net.Sockets.Socket
    Private LookupTable As UShort() = New UShort(255) {}
    Public WaitVal As Boolean
    ''' <summary>
    ''' _IP must be a dotted four-part IPv4 string. A string with fewer than four parts, or a part
    ''' that does not fit in a byte, throws here, before any terminal object is configured.
    ''' </summary>
    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)
        Raised = False
        WaitVal = False
        dispose_Port = False
        PosStatuscodes = New List(Of ResponseMessage)
        ' Missing entries in either text array leave that field Nothing instead of failing, so
        ' extra codes can be added ahead of their texts.
        For i As Integer = 0 To POSStatusCodeValues.Length - 1
            Dim statusMessage As New ResponseMessage
            statusMessage.Code = POSStatusCodeValues(i)
            If POSStatuses_Real.Length > i Then statusMessage.StatusText = POSStatuses_Real(i)
            If POSStatuses_Show.Length > i Then statusMessage.ShownText = POSStatuses_Show(i)
            PosStatuscodes.Add(statusMessage)
        Next


        SaleResponse = New POS.POS.POSResponseData
        V_PortName = _PortType.LAN
        Dim IP As Byte() = New Byte(3) {}

        IP(0) = _IP.Split(".")(0)
        IP(1) = _IP.Split(".")(1)
        IP(2) = _IP.Split(".")(2)
        IP(3) = _IP.Split(".")(3)
        POSEndPoint = New Net.IPEndPoint(New Net.IPAddress(IP), _Port)

        ' This replaces the instance created by the field initializer. Because the field is
        ' WithEvents, the OnSaleResult handler is reattached to this new object.
        PCPOS = New PcPosBusiness

        PCPOS.IP = _IP
        PCPOS.Port = _Port
        NewVerification = _NewVerification
    End Sub
    ''' <summary>
    ''' Only __Amount(0) is sent to the terminal; the whole array is summed only for the error
    ''' response. The caller is blocked throughout, including any acknowledgement wait and a final
    ''' one-second sleep.
    ''' </summary>
    Public Sub PayAmount(ByVal __Amount() As Int64, ByVal _PrintTitle() As String, ByVal _PrintText() As String)
        Try
            ' An unreachable terminal is reported as code 107 without starting a sale.
            If Not My.Computer.Network.Ping(PCPOS.IP) Then
                SaleResponse.ResponseCode = 107
                SaleResponse.ResponseFa = "دستگاه پوز متصل نمی باشد"
                SaleResponse.ResponseEn = "Pcpos Not Available"
                If Raised = False Then
                    RaiseEvent POSResponse(SaleResponse)
                    Raised = True
                End If
            Else
                __ProcessName = OperationState.Idle
                PCPOS.Amount = __Amount(0)

                ' With _Synchronize at its initial True, the sale is started asynchronously and
                ' its result is handled in PCPOS_OnSaleResult. Otherwise the result is processed
                ' below on this thread.
                If _Synchronize Then
                    PCPOS.AsyncSaleTransaction()
                Else
                    Dim saleResult As PosResult = PCPOS.SyncSaleTransaction()

                    SaleResponse.CardNumber = saleResult.CardNo
                    SaleResponse.Date = saleResult.TransactionDate
                    SaleResponse.RRN = saleResult.Rrn
                    SaleResponse.TerminalID = saleResult.TerminalId
                    SaleResponse.Time = saleResult.TransactionTime
                    SaleResponse.TraceNumber = 0
                    ' Status 4 is treated as success like 0. ResponseCode is not assigned in this
                    ' branch, so the checks below read the value SaleResponse already carries.
                    If saleResult.PcPosStatusCode = 4 Or saleResult.PcPosStatusCode = 0 Then
                        saleResult.PcPosStatusCode = 0
                        SaleResponse.ResponseFa = saleResult.ResponseCodeMessage
                    Else
                        SaleResponse.ResponseCode = saleResult.PcPosStatusCode
                        SaleResponse.ResponseFa = saleResult.PcPosStatus
                    End If
                    ' Success with NewVerification needs an external acknowledgement before the
                    ' sale is confirmed with AdviceTransaction.
                    If SaleResponse.ResponseCode = 0 AndAlso Me.NewVerification = True Then
                        WaitVal = True
                        __ProcessName = OperationState.AwaitingAck
                        Ack = False


                        Dim DoTransaction As Boolean = True
                        Ack_Result = Nothing
                        Dim Ack_iteration As Integer = 0
                        Dim Ack_Amaks As Integer = 100

                        RaiseEvent POSWaitforAck(SaleResponse)

                        ' The loop sleeps 200 ms per pass. If Ack never becomes True,
                        ' Ack_iteration runs from 0 to 101, giving 102 sleeps (about 20.4
                        ' seconds), and then the timeout branch below applies.
                        While Ack = False
                            Thread.Sleep(200)
                            If Ack_iteration > Ack_Amaks Then
                                Exit While
                            End If
                            Ack_iteration += 1
                        End While
                        ' A timeout, or any non-Nothing Ack_Result including an empty string,
                        ' reverses the sale. Only Ack True with Ack_Result still Nothing leads to
                        ' AdviceTransaction.
                        If Ack_iteration > Ack_Amaks Then
                            DoTransaction = False
                        ElseIf Ack_Result IsNot Nothing Then
                            DoTransaction = False
                        End If
                        If DoTransaction = True Then
                            PCPOS.AdviceTransaction()
                            If Raised = False Then
                                RaiseEvent POSResponse(SaleResponse)
                                Raised = True
                            End If
                        Else
                            PCPOS.ReverseTransaction()
                            'پذيرنده تراکنش را لغو نموده است
                            SaleResponse.ResponseCode = 107
                            ' An empty or missing Ack_Result falls back to the user-declined
                            ' texts. The Persian text is prefixed with the loop count reached.
                            If Ack_Result Is Nothing OrElse Ack_Result = "" Then
                                SaleResponse.ResponseFa = Ack_iteration & "loop:کاربر انصراف داد"
                            Else
                                SaleResponse.ResponseFa = Ack_Result
                            End If
                            If Ack_Result Is Nothing OrElse Ack_Result = "" Then
                                SaleResponse.ResponseEn = "Transaction Declined By User"
                            Else
                                SaleResponse.ResponseEn = Ack_Result
                            End If
                            If Raised = False Then
                                RaiseEvent POSResponse(SaleResponse)
                                Raised = True
                            End If
                        End If
                    ElseIf SaleResponse.ResponseCode = 0 Then
                        If Raised = False Then
                            RaiseEvent POSResponse(SaleResponse)
                            Raised = True
                        End If
                    Else
                        ' Failed sales are reversed only in NewVerification mode.
                        If Me.NewVerification = True Then PCPOS.ReverseTransaction()
                        If Raised = False Then
                            RaiseEvent POSResponse(SaleResponse)
                            Raised = True
                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            ' The reversal is attempted, but its own failure is ignored so that the logging and
            ' response below still run.
            Try
                PCPOS.ReverseTransaction()
            Catch ex_1 As Exception

            End Try

            ex.Source = "PayAmount"
            ErrorLogger.LogException(ex, False)
            ' A fresh response object is used here, so none of SaleResponse's card data is
            ' reported with code 100.
            Dim thePOSResponseData As New POS.POS.POSResponseData
            thePOSResponseData.ResponseCode = 100
            thePOSResponseData.ResponseFa = "تراکنش نامشخص"
            thePOSResponseData.ResponseEn = "Unknown Transaction"
            thePOSResponseData.Amount = __Amount.Sum
            If Raised = False Then
                RaiseEvent POSResponse(thePOSResponseData)
                Raised = True
            End If
        End Try
        Thread.Sleep(1000)
    End Sub
    ''' <summary>
    ''' dispose_Port blocks a reentrant call while Dispose runs. It is reset afterwards, so a later
    ''' call disposes again.
    ''' </summary>
    Public Sub Port_Dispose()
        If dispose_Port = False Then
            dispose_Port = True
            PCPOS.Dispose()
            dispose_Port = False
        End If
    End Sub
    Private WithEvents PCPOS As New PcPosBusiness
    Private WithEvents __PCPOS As New PcPosDiscovery
    Private _Synchronize As Boolean = True
    ''' <summary>
    ''' Ack and Ack_Result are set by the POSWaitforAck subscriber from another thread while the
    ''' wait loop polls them.
    ''' </summary>
    Public Ack As Boolean
    Public Ack_Result As String
    Private __ProcessName As OperationState

    Public NewVerification As Boolean
    ''' <summary>
    ''' Runs when the asynchronous sale completes. It applies the same acknowledgement, advice and
    ''' reversal rules as the synchronous branch of PayAmount.
    ''' </summary>
    Private Sub PCPOS_OnSaleResult(sender As Object, posResult As PosResult) Handles PCPOS.OnSaleResult
        SaleResponse.CardNumber = posResult.CardNo
        SaleResponse.Date = posResult.TransactionDate


        ' An empty ResponseCode gets the fixed success text; any other value gets the terminal's
        ' message.
        SaleResponse.ResponseFa = If(posResult.ResponseCode = "", "با موفقیت انجام شد", posResult.ResponseCodeMessage)
        SaleResponse.RRN = posResult.Rrn
        SaleResponse.TerminalID = posResult.TerminalId
        SaleResponse.Time = posResult.TransactionTime
        SaleResponse.TraceNumber = 0

        ' The string ResponseCode is converted to Integer only when it is non-empty and Rrn has at
        ' least 5 characters. For example, "00" with a 12-character Rrn gives 0. An empty code, or
        ' an Rrn of "123", gives -1 and takes the failure branch, even though ResponseFa may
        ' already hold the success text.
        Dim responsecode As Integer = If(posResult.ResponseCode <> "" AndAlso posResult.Rrn IsNot Nothing AndAlso posResult.Rrn.Length >= 5, posResult.ResponseCode, -1)

        SaleResponse.ResponseCode = responsecode
        If SaleResponse.ResponseCode = 0 AndAlso NewVerification Then

            WaitVal = True
            __ProcessName = OperationState.AwaitingAck
            Ack = False
            Dim DoTransaction As Boolean = True
            Ack_Result = Nothing
            Dim Ack_iteration As Integer = 0
            Dim Ack_Amaks As Integer = 100

            RaiseEvent POSWaitforAck(SaleResponse)
            ' Unlike the synchronous path, this waits an extra second before polling, so the
            ' timeout here is about 21.4 seconds.
            Thread.Sleep(1000)
            While Ack = False
                Thread.Sleep(200)
                If Ack_iteration > Ack_Amaks Then
                    Exit While
                End If
                Ack_iteration += 1
            End While
            If Ack_iteration > Ack_Amaks Then
                DoTransaction = False
            ElseIf Ack_Result IsNot Nothing Then
                DoTransaction = False
            End If
            If DoTransaction = True Then

                PCPOS.AdviceTransaction()
                ' Pumps pending window messages after the advice call, before POSResponse is
                ' raised.
                Application.DoEvents()
                If Raised = False Then
                    RaiseEvent POSResponse(SaleResponse)
                    Raised = True
                End If
            Else

                PCPOS.ReverseTransaction()
                SaleResponse.ResponseCode = 107
                SaleResponse.ResponseFa = If(Ack_Result IsNot Nothing AndAlso Ack_Result <> "", Ack_Result, Ack_iteration.ToString + "loop:کاربر انصراف داد")
                SaleResponse.ResponseEn = If(Ack_Result Is Nothing OrElse Ack_Result = "", "Transaction Declined By User", Ack_Result)
                If Raised = False Then
                    RaiseEvent POSResponse(SaleResponse)
                    Raised = True
                End If
            End If
        ElseIf SaleResponse.ResponseCode = 0 Then
            If Raised = False Then
                RaiseEvent POSResponse(SaleResponse)
                Raised = True
            End If
        Else
            ' As in PayAmount, a failed result is reversed only when NewVerification is set.
            If Me.NewVerification = True Then PCPOS.ReverseTransaction()
            If Raised = False Then
                RaiseEvent POSResponse(SaleResponse)
                Raised = True
            End If
        End If
    End Sub

    Private Sub __PCPOS_OnSearchPcPos(sender As Object, discoveryResult As DiscoveryResult) Handles __PCPOS.OnSearchPcPos
        Dim theDevices As List(Of PosDevice) = discoveryResult.Devices
    End Sub
    ''' <summary>
    ''' Raised is set True by every POSResponse raise in this class and cleared only in the
    ''' constructor. The caller must reset it before a later sale can report.
    ''' </summary>
    Public Raised As Boolean
    Private dispose_Port As Boolean = False
End Class
