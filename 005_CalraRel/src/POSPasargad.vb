' Drives a card payment terminal through a PcPosClassLibrary PCPOS object, set up from either a
' serial port name or a LAN IP and port, and reports each outcome through the POSResponse event. A
' sale starts in PayAmount_SSP1126, which sets PortState to Sale and asks the terminal for a
' parted sale. The terminal's reply arrives in m_PCPOS_DataRecieved, which copies its fields into
' the shared m_POSResponseData. On a reply without error, the handler raises POSWaitforAck and
' polls the public Ack flag for about a minute, then confirms or reverses the sale depending on
' Ack and Ack_Result. Raised lets POSResponse fire at most once per instance, since only the
' constructors clear it.
Imports PcPosClassLibrary
Imports System.Text
Imports System.Threading
Imports System.Net.Sockets
Imports System.Net

Public Class POSPasargad


#Region " Variables "

    ''' <summary>
    ''' Set to Serial by the port-name constructor and to LAN by the IP constructor.
    ''' </summary>
    Private m_PortType As _PortType
    ''' <summary>
    ''' A single response object that each constructor creates and the data handler fills field by
    ''' field, so values from an earlier reply remain unless a later reply overwrites them.
    ''' </summary>
    Dim m_POSResponseData As POS.POS.POSResponseData
    Private ESC_Last_Message As String = ""

    Private ESC_Messages As New List(Of ESC_MESSAGE)

    ''' <summary>
    ''' Built in the constructors by pairing ResponseErrorCode, ResponseErrorPersian and
    ''' ResponseErrorEnglish entry by entry at the same index.
    ''' </summary>
    Private ESC_ErrorList As New List(Of POS_ERRORS)

    Private Utf8Text As System.Text.Encoding
    Private SerialEncoding As System.Text.Encoding

    ''' <summary>
    ''' The caller sets Ack after POSWaitforAck to end the handler's wait loop; NewVerification only
    ''' stores the constructor argument.
    ''' </summary>
    Public Ack, NewVerification As Boolean
    ''' <summary>
    ''' Leaving this Nothing while setting Ack leads to a confirm; any other value leads to a
    ''' reversal, and a non-empty value also becomes the reported response text.
    ''' </summary>
    Public Ack_Result As String
    ''' <summary>
    ''' WaitVal turns True when the handler starts waiting for Ack; Raised stops POSResponse from
    ''' being raised more than once.
    ''' </summary>
    Public WaitVal, Raised As Boolean
    ''' <summary>
    ''' Codes run 0 to 99 and then 101 to 105, skipping 100, so after position 99 the array index no
    ''' longer equals the code; messages belong to the code at the same index.
    ''' </summary>
    Dim ResponseErrorCode() As Integer = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64, 65, 66, 67, 68, 69, 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, 84, 85, 86, 87, 88, 89, 90, 91, 92, 93, 94, 95, 96, 97, 98, 99, 101, 102, 103, 104, 105}
    Dim ResponseErrorPersian() As String = {"تراکنش با موفقیت پذیرفته شد ", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید ", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید ", "با توجه به پاسخ بانک این پذیرنده مجاز به پذیرش کارت نمی باشد ", "این کارت کارتی ضبطی می باشد ", "عدم پذیرش به دلیل احراز هویت نشده یا مجاز نبودن پذیرنده", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "عدم موفقیت در افتتاح تراکنش", "مبلغ تراکنش بیش از سقف مجاز کارت می باشد به عنوان هشدار نمایش داده شود", "اشتباه سمت مشترک لطفاً مجدداً تلاش نمایید ", "لطفاً مجدداً تلاش نمایید ", "خط دریافت اطلاعات حساب مشترک لطفاً مجدداً تلاش نمایید ", "کد بانک معتبر نیست و یا حساب مقصد یافت نمی شود لطفاً مجدداً تلاش نمایید ", "وجود ندارد", "لطفاً مجدداً تلاش نمایید ", "حساب مقصد قفل گردیده است لطفاً به بانک تماس حاصل فرماید", "لطفاً مجدداً تلاش نمایید ", "لطفاً مجدداً تلاش نمایید ", "سهم فرمول تسهیمی تعریف شده اشتباه است لطفاً به صاحب کسب و کار اطلاع دهید", "لطفاً در زمان دیگری مجدداً تلاش نمایید ", "لطفاً مجدداً تلاش نمایید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "توافق بر سر انجام تراکنش با شما میسر نیست و یا اطلاعاقت ناهماهنگ است", "توافق بر سر انجام تراکنش با شما میسر نیست و یا اطلاعاقت ناهماهنگ است", "لطفاً مجدداً تلاش نمایید ", "تراکنش از سوی پذیرنده برگشت خورد لطفاً بانک تماس حاصل نمایید ", "تراکنش از سوی پذیرنده برگشت خورد لطفاً بانک تماس حاصل نمایید ", "عدم موفقیت به دلیل محدودیت فرمول تسهیمی با توجه به سهم بانک پاسارگاد", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "عدم موفقیت به دلیل اشتباه در رمز کارت", "عدم موفقیت به دلیل اشتباه در پارامترهای ارسالی از سمت‌ پایانه فروش", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "امکان ابطال وجود ندارد", "کد اعتباردهی شرکت کارتی نامعتبر می باشد ", "غیر قابل گسترش به اعتبار بی اعتباری سامانه پذیرنده", "حساب شکه مقصد بی اعتبار می باشد.", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "شماره کارت نامعتبر می باشد ", "شماره کارت نامعتبر می باشد ", "کاربری که مجاز به خرید از سرویس های شرکت پرداخت نیست", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "لطفاً به بانک پاسارگاد تماس حاصل فرمائید", "کاربری که مجاز به خرید از سرویس هاي شرکت پرداخت نیست", "رد درخواست بدلیل در دست پیگیری یا انجام شدن یک درخواست شناسه دهنده با وضعیت اولیه", "خرید از مبلغ مجاز خریدهای شما از سرویسهای مجموعه پرداخت فراتر رفته است", "کاربری فعالیت مشکوکی از خود نشان داده است", "کارت شما برای خرید از سرویس های سامانه مسدود شده است", "حساب کاربری شما برای خرید از سرویس های سامانه مسدود شده است", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "تراکنشی با این مبلغ و مقصد در همین ساعت ثبت شده است", "تراکنشی با این مبلغ و مقصد در همین ساعت ثبت شده است", "تراکنشی با این مبلغ و مقصد در همین ساعت ثبت شده است", "تراکنشی با این مبلغ و مقصد در همین ساعت ثبت شده است", "تراکنشی با این مبلغ و مقصد در همین ساعت ثبت شده است", "خطا در ثبت در سامانه سوئیچ - لطفا بعدا تلاش کنید", "عدم موفقیت به دلیل پاسخ نگرفتن از شرکت کارتی", "عدم موفقیت به دلیل پاسخ نگرفتن از شرکت کارتی", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "عدم شارژ تلفن همراه", "پست الکترونیک معتبر نیست", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "در انتظار تایید", "در انتظار تایید", "در انتظار تایید", "در انتظار تایید", "در انتظار تایید", "انتظار در صف بخش پرداخت", "لطفا به بانک پاسارگاد تماس حاصل فرمایید", "سهم بانک تعریف نشده است", "سهم شرکت پرداخت تعریف نشده است", "سهم سازمان تعریف نشده است", "محاسبات تسهیم با خطا مواجه شده است", "نوع خرید مشخص نشده است", "نوع کارت مشخص نشده است", "انجام تراکنش با کارت دیگر بانک ها در پایانه های فروش این بانک امکانپذیر نمی باشد", "دارنده کارت از پرداخت این قبض توسط اینترنت بانک منع شده است", "دارنده کارت از پرداخت این قبض توسط تلفن همراه بانک منع شده است", "خطای داخلی شرکت پرداخت", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
    Dim ResponseErrorEnglish() As String = {"No Error", "Refer To Pasargaad Bank", "Refer To Pasargaad Bank", "Invalid Merchant Or Service Provider", "Pick-Up Card", "Authentication Failure Or Not Allowed Merchant", "Refer To Pasargaad Bank", "Refer To Pasargaad Bank", "Refer To Pasargaad Bank", "Invalid Transaction", "It Is Greater Than A Certain Amount", "Incorrect Customer Side, Please Try Again", "Please Try Again", "Account Information Error, Please Try Again", "Bank Code Is Not Valid Or Account Cant Be Found. Please Try Again", "Please Try Again", "Please Try Again", "Dest Account Is Locked", "Please Try Again", "Please Try Again", "Share Formula Is Incorrect", "Please Try Again", "Please Try Again", "Refer To Bank For Detail", "There Is No Agreement For Transaction Or Information", "There Is No Agreement For Transaction Or Information", "Please Try Again", "Reversed Transaction", "Reversed Transaction", "Bank Share Limit", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Incorrect PIN", "Incorrect Parameter", "Refer To Bank For Detail", "Reversal Not Possible", "Invalid Issuer Code", "Spread Not Possible Due To Invalid Application", "Buildup Account Is Invalid", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Incorrect Card Number", "Incorrect Card Number", "Not Allowed User", "Refer To Bank For Detail", "Refer To Bank For Detail", "Not Allowed User", "Rejected Requested Due To Progress Or Complete Previously", "Exceeded Bank Limit In A Month", "Suspicious Customer Activity", "Restricted Card Number", "Restricted Account Number", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Identical Transaction Before", "Identical Transaction Before", "Identical Transaction Before", "Identical Transaction Before", "Identical Transaction Before", "Error In Switch Application", "Error When Communicating With Bank", "Error When Communicating With Bank", "Refer To Bank For Detail", "Unable To Charge Mobile", "Invalid Mail Address", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Refer To Bank For Detail", "Pending Confirmation", "Pending Confirmation", "Pending Confirmation", "Pending Confirmation", "Pending Confirmation", "Pending In Queue", "Refer To Bank For Detail", "Bank Share Is Not Defined", "PSP Is Not Defined", "PSC Is Not Defined", "Calculation Error", "Purchase Type Is Not Defined", "Card Type Is Not Defined", "Transactions On Other Bank's Pos Is Not Available", "Card Holder Is Not Allowed To Pay Bill Via Internet Banking", "Card Holder Is Not Allowed To Pay Bill Via Mobile Banking", "PSP Internal Error", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}

    Private HeaderByte As Byte() = {Convert.ToByte(69), Convert.ToByte(205), Convert.ToByte(242), Convert.ToByte(147), Convert.ToByte(219), Convert.ToByte(181), Convert.ToByte(117), Convert.ToByte(142)}

    Private m_ip As EndPoint
    Private m_ReferenceNumber As String
    Private m_Socket As Socket

    Private Crc16Tab As UShort() = New UShort(255) {}

#End Region

#Region " Structs & Enums "

    ''' <summary>
    ''' Holds a message in both languages; ESC_Messages is declared with this type.
    ''' </summary>
    Private Structure ESC_MESSAGE
        Public MessageFa As String
        Public MessageEn As String
    End Structure

    ''' <summary>
    ''' One entry of ESC_ErrorList: a response code with its Persian and English text.
    ''' </summary>
    Private Structure POS_ERRORS
        Public Code As Integer
        Public MessageFa As String
        Public MessageEn As String
    End Structure

    Public Enum _PortType
        Serial
        LAN
    End Enum

    ''' <summary>
    ''' Pairs a number with an amount, both kept as strings.
    ''' </summary>
    Private Structure Batch
        Dim Number, Amount As String
    End Structure

    Dim responseError As String

#End Region

#Region " Methods & Functions "

    ''' <summary>
    ''' Sets up an instance for the serial port. It builds the error list and fixes the port type as
    ''' Serial. UTF-8 is chosen through code page 65001.
    ''' </summary>
    Public Sub New(ByVal _COMName As String, ByVal _NewVerification As Boolean)

        Raised = False
        WaitVal = False

        Utf8Text = System.Text.Encoding.GetEncoding(65001)
        SerialEncoding = System.Text.Encoding.GetEncoding("")

        Dim i As Integer
        ' The loop runs over the code array, so each code gets exactly one entry even when a
        ' message array is shorter.
        For i = 0 To ResponseErrorCode.Length - 1

            Dim PH_ErrorItem As POS_ERRORS = New POS_ERRORS

            PH_ErrorItem.Code = ResponseErrorCode(i)


            ' If a message array has no element at this index, the message field stays Nothing
            ' instead of throwing.
            If ResponseErrorPersian.Length > i Then
                PH_ErrorItem.MessageFa = ResponseErrorPersian(i)
            End If

            If ResponseErrorEnglish.Length > i Then
                PH_ErrorItem.MessageEn = ResponseErrorEnglish(i)
            End If

            ESC_ErrorList.Add(PH_ErrorItem)
        Next

        m_POSResponseData = New POS.POS.POSResponseData

        m_PortType = _PortType.Serial

        NewVerification = _NewVerification

    End Sub


    ''' <summary>
    ''' Sets up an instance for a LAN terminal. It builds the same error list as the serial
    ''' constructor, then creates the PCPOS object for the given address and port.
    ''' </summary>
    Public Sub New(ByVal _IP As String, ByVal _Port As Integer, ByVal _NewVerification As Boolean)

        Raised = False
        WaitVal = False

        Dim i As Integer
        For i = 0 To ResponseErrorCode.Length - 1

            Dim PH_ErrorItem As POS_ERRORS = New POS_ERRORS

            PH_ErrorItem.Code = ResponseErrorCode(i)


            If ResponseErrorPersian.Length > i Then
                PH_ErrorItem.MessageFa = ResponseErrorPersian(i)
            End If

            If ResponseErrorEnglish.Length > i Then
                PH_ErrorItem.MessageEn = ResponseErrorEnglish(i)
            End If

            ESC_ErrorList.Add(PH_ErrorItem)


        Next

        m_POSResponseData = New POS.POS.POSResponseData

        m_PortType = _PortType.LAN
        Dim IP As Byte() = New Byte(3) {}
        IP(0) = _IP.Split("."c)(0)
        IP(1) = _IP.Split("."c)(1)
        IP(2) = _IP.Split("."c)(2)
        IP(3) = _IP.Split("."c)(3)
        m_ip = New IPEndPoint(New IPAddress(IP), _Port)

        ' Any earlier PCPOS object is closed before the field is replaced.
        If Not m_PCPOS Is Nothing Then
            m_PCPOS.Close()
        End If

        ' Because m_PCPOS is declared WithEvents, this assignment connects the new object to the
        ' DataRecieved and networkManagerEventHandler handlers below.
        m_PCPOS = New PCPOS(_Port, _IP)
        m_PCPOS.SetLanReceiveTimeout(60)
        NewVerification = _NewVerification

    End Sub

    ''' <summary>
    ''' POSResponse carries the final result to the caller. POSWaitforAck asks the caller to approve
    ''' a successful sale by setting Ack and Ack_Result.
    ''' </summary>
    Public Event POSResponse(ByVal thePOSResponseData As POS.POS.POSResponseData)
    Public Event POSWaitforAck(ByVal thePOSResponseData As POS.POS.POSResponseData)

    Private WithEvents m_PCPOS As PcPosClassLibrary.PCPOS

    ''' <summary>
    ''' Sale while waiting for the terminal's sale reply, Confirm once that reply has been accepted;
    ''' in Confirm, the data handler closes the connection and ignores further data.
    ''' </summary>
    Private PortState As _PortState

    Private Enum _PortState As Integer
        Sale
        Confirm
    End Enum

    ''' <summary>
    ''' Only the first element of __Amount goes to the terminal, while the failure path reports the
    ''' sum of all elements. The print arrays are accepted but not passed on.
    ''' </summary>
    Public Sub PayAmount_SSP1126(ByVal __Amount() As Long, ByVal _PrintTitle() As String, ByVal _PrintText() As String)

        Try

            PortState = _PortState.Sale

            m_PCPOS.PartedSale(__Amount(0), "")

        Catch ex As Exception
            ex.Source = "fgrg"
            Runtime.ErrorLogger.LogException(ex, False)
            Dim thePOSResponseData As New POS.POS.POSResponseData
            ' Code 100 is absent from ResponseErrorCode, which keeps a local communication failure
            ' apart from the bank codes in the table.
            thePOSResponseData.ResponseCode = 100
            thePOSResponseData.ResponseFa = "برقراری ارتباط ناموفق"
            thePOSResponseData.ResponseEn = "Commustication"
            thePOSResponseData.Amount = __Amount.Sum()
            ' The event is raised only if no earlier result has been raised on this instance.
            If Not Raised Then
                RaiseEvent POSResponse(thePOSResponseData)
                Raised = True
            End If
        End Try

        ' Runs after both the success and failure paths, so each call blocks the caller for one
        ' second.
        System.Threading.Thread.Sleep(1000)

    End Sub

    ''' <summary>
    ''' Receives the terminal's reply to a sale. It fills m_POSResponseData from the reply, then
    ''' either reports an error at once or waits for the caller's Ack before sending a confirm or a
    ''' reversal.
    ''' </summary>
    Private Sub m_PCPOS_DataRecieved(ByVal sender As Object, ByVal e As PcPosClassLibrary.DataRecievedArgs) Handles m_PCPOS.DataRecieved


        If Not e.recievedData Is Nothing Then


            ' Data that arrives after a sale reply has already been accepted only closes the
            ' connection.
            If PortState = _PortState.Confirm Then
                m_PCPOS.Close()
                Exit Sub
            End If
            ' An empty amount leaves the previously stored amount in place.
            If e.recievedData.Amount <> "" Then
                m_POSResponseData.Amount = e.recievedData.Amount
            End If

            m_POSResponseData.CardNumber = e.recievedData.CardNumber

            m_POSResponseData.SNumber = e.recievedData.SequenceNumber
            m_POSResponseData.Date = e.recievedData.Date

            ' The first 8 characters and the next 4 are each parsed as a number, so leading zeros
            ' are dropped; for example, "123456780930" gives "12345678/930 ". Lengths from 9 to 11
            ' make Substring(8, 4) throw.
            If e.recievedData.JalaliDate.Length > 8 Then
                m_POSResponseData.DateAndTime = Convert.ToInt64(e.recievedData.JalaliDate.Substring(0, 8)).ToString("00") & "/" & Convert.ToInt64(e.recievedData.JalaliDate.Substring(8, 4)).ToString("00") & " "
            End If


            ' A "Refer To Pasargaad Bank" message, or a reference number equal to
            ' m_ReferenceNumber, is reported as code 99 with a Persian "data not found" text
            ' instead of the terminal's own code.
            If e.recievedData.ErrorMessage = "Refer To Pasargaad Bank" Or m_ReferenceNumber = e.recievedData.ReferenceNumber Then
                m_POSResponseData.ResponseCode = 99
                m_POSResponseData.ResponseFa = "داده یافت نشد"
            Else
                m_POSResponseData.ResponseCode = e.recievedData.ErrorCode
                m_POSResponseData.ResponseFa = e.recievedData.ErrorMessage
            End If

            m_POSResponseData.RRN = e.recievedData.ReferenceNumber
            m_POSResponseData.TerminalID = e.recievedData.TerminalCode

            ' The connection is closed before either outcome is handled, so the later confirm or
            ' reverse call is a separate request on m_PCPOS.
            m_PCPOS.Close()

            ' A reply flagged with an error is reported right away, without a confirm or a
            ' reversal.
            If e.recievedData.HasError Then

                If Not Raised Then
                    RaiseEvent POSResponse(m_POSResponseData)
                    Raised = True
                End If

            Else
                WaitVal = True

                Me.PortState = _PortState.Confirm
                Ack = False
                Dim partedReversal = True
                Ack_Result = Nothing

                ' The loop sleeps 200 ms before each check. A timeout leaves the loop with i at
                ' 301 after 302 sleeps, about 60 seconds in total.
                Dim i As Integer = 0
                Dim maxCounter As Integer = 300

                RaiseEvent POSWaitforAck(m_POSResponseData)
                While Not Ack
                    Thread.Sleep(200)
                    If Not i <= maxCounter Then
                        Exit While
                    End If
                    i += 1
                End While

                ' A confirm happens only when Ack arrived within the limit and Ack_Result is still
                ' Nothing. For example, Ack set at i = 10 with no result gives a confirm, while a
                ' timeout or any Ack_Result gives a reversal.
                If i <= maxCounter AndAlso Ack_Result Is Nothing Then
                    partedReversal = False
                End If

                m_PCPOS.Dispose()
                m_PCPOS.Close()

                If Not partedReversal Then

                    ' POSResponse is raised only when PartedConfirm returns True; otherwise the
                    ' caller gets no event from this path.
                    If m_PCPOS.PartedConfirm(m_POSResponseData.Amount, m_POSResponseData.SNumber) Then


                        If Not Raised Then
                            RaiseEvent POSResponse(m_POSResponseData)
                            Raised = True
                        End If
                    End If

                Else

                    If m_PCPOS.PartedReverse(m_POSResponseData.Amount, m_POSResponseData.SNumber) Then

                        ' Code 107 marks a reversed sale. When Ack_Result is empty, the Persian
                        ' text starts with the loop count, so a timeout gives "301" followed by
                        ' the no-response message.
                        m_POSResponseData.ResponseCode = 107
                        m_POSResponseData.ResponseFa = If(Ack_Result Is Nothing OrElse Ack_Result = "", i & "عدم دریافت پاسخ بانک", Ack_Result)
                        m_POSResponseData.ResponseEn = If(Ack_Result Is Nothing OrElse Ack_Result = "", "Host Time out", Ack_Result)

                        If Not Raised Then
                            RaiseEvent POSResponse(m_POSResponseData)
                            Raised = True
                        End If


                    End If

                End If


            End If

        End If

    End Sub


    ''' <summary>
    ''' Asks the terminal to cancel the current transaction, then blocks for 500 ms.
    ''' </summary>
    Public Sub Port_Dispose()
        m_PCPOS.cancelTrans()
        Threading.Thread.Sleep(500)
    End Sub

    ''' <summary>
    ''' Closes the PCPOS connection without cancelling a transaction.
    ''' </summary>
    Public Sub PortClose()
        m_PCPOS.Close()
    End Sub

    ''' <summary>
    ''' Handles the library's network manager event by doing nothing.
    ''' </summary>
    Private Sub m_PCPOS_networkManagerEventHandler(ByVal sender As Object, ByVal e As PcPosClassLibrary.DataRecievedArgs) Handles m_PCPOS.networkManagerEventHandler

    End Sub

#End Region

End Class
