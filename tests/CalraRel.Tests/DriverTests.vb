Imports CalraRel.POS

''' <summary>
''' Each bank driver pays through its own code to the terminal stand-in, which approves a whole
''' number of thousands and declines any other amount. The cashier's acknowledgement is given from
''' the driver's POSWaitforAck, as POS.Set_Ack_Nack gives it.
''' </summary>
Public Class DriverTests

    Private Result As POS.POS.POSResponseData
    Private ReadOnly Done As New ManualResetEvent(False)
    Private ReadOnly Seen As Integer = Received().Length

    Private Sub Responded(ByVal Response As POS.POS.POSResponseData)
        Result = Response
        Done.Set()
    End Sub

    Private Function Answered() As POS.POS.POSResponseData
        Assert.True(Done.WaitOne(30000), "no POSResponse")
        Return Result
    End Function

    <Fact>
    Public Sub ParsianOverTcpSettlesAnAcknowledgedApproval()
        Dim Parsian As New POSParsian(IP, Port, Nothing, True, Nothing, False)
        AddHandler Parsian.POSWaitforAck, Sub(r) Parsian.Ack = True
        AddHandler Parsian.POSResponse, AddressOf Responded

        Parsian.PayAmount({15000}, {"Invoice"}, {"12"}, {}, Nothing, Nothing)

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal(15000, Paid.AffectedAmount)
        Assert.Equal(12, Paid.RRN.Length)
        Assert.Contains(" tcp ", ReceivedWith(Seen, "TA00515000"))
    End Sub

    <Fact>
    Public Sub ParsianReportsTheTerminalsDecline()
        Dim Parsian As New POSParsian(IP, Port, Nothing, True, Nothing, False)
        AddHandler Parsian.POSWaitforAck, Sub(r) Parsian.Ack = True
        AddHandler Parsian.POSResponse, AddressOf Responded

        Parsian.PayAmount({15500}, {}, {}, {}, Nothing, Nothing)

        Assert.Equal(51, Answered().ResponseCode)

        ' The same driver, after an approved sale, still reports the next decline.
        Done.Reset()
        Parsian.PayAmount({14000}, {}, {}, {}, Nothing, Nothing)
        Assert.Equal(0, Answered().ResponseCode)
        Done.Reset()
        Parsian.PayAmount({14500}, {}, {}, {}, Nothing, Nothing)
        Assert.Equal(51, Answered().ResponseCode)
    End Sub

    <Fact>
    Public Sub ParsianReversesASaleTheCashierRefuses()
        Dim Parsian As New POSParsian(IP, Port, Nothing, True, Nothing, False)
        AddHandler Parsian.POSWaitforAck, Sub(r)
                                               Parsian.Ack_Result = "refused"
                                               Parsian.Ack = True
                                           End Sub
        AddHandler Parsian.POSResponse, AddressOf Responded

        Parsian.PayAmount({13000}, {}, {}, {}, Nothing, Nothing)

        Dim Refused = Answered()
        Assert.Equal(107, Refused.ResponseCode)
        Assert.Equal("refused", Refused.ResponseEn)
        Assert.Contains(" tcp ", ReceivedWith(Seen, "RP28&TG012RP0010TG0010"))
    End Sub

    <Fact>
    Public Sub ParsianOverTheSerialLineSettlesWithoutVerification()
        Dim Parsian As New POSParsian(SerialLine, Nothing, False, Nothing, False)
        AddHandler Parsian.POSResponse, AddressOf Responded

        Parsian.PayAmount({20000}, {}, {}, {}, Nothing, Nothing)

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal(20000, Paid.AffectedAmount)
        Assert.Contains(".ttyPOS0.terminal", ReceivedWith(Seen, "TA00520000"))
    End Sub

    <Fact>
    Public Sub SadadSellsThroughItsLibrary()
        Dim Sadad As New POSSadad(IP, Port, True)
        AddHandler Sadad.POSWaitforAck, Sub(r) Sadad.Ack = True
        AddHandler Sadad.POSResponse, AddressOf Responded

        Sadad.PayAmount({12000}, {}, {})

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal(12, Paid.RRN.Length)
    End Sub

    <Fact>
    Public Sub PasargadSellsThroughItsLibrary()
        Dim Pasargad As New POSPasargad(IP, Port, True)
        AddHandler Pasargad.POSWaitforAck, Sub(r) Pasargad.Ack = True
        AddHandler Pasargad.POSResponse, AddressOf Responded

        Pasargad.PayAmount_SSP1126({16000}, {}, {})

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal(16000, Paid.Amount)
    End Sub

    ''' <summary>
    ''' Novin's reading of the answer compares it with its hidden field tags, so an answered sale
    ''' stops there as incomplete (113), and the driver closes the shift.
    ''' </summary>
    <Fact>
    Public Sub NovinsAnswerStopsAtItsHiddenFieldTags()
        Dim Novin As New POSNovin(IP, Port, True, Nothing, Nothing, Nothing)
        AddHandler Novin.POSResponse, AddressOf Responded

        Novin.PayAmount_SSP1126({17000}, {}, {})

        Assert.Equal(113, Answered().ResponseCode)
        Assert.Contains(" tcp ", ReceivedWith(Seen, "V10010"))
    End Sub

    <Fact>
    Public Sub OmidPaySellsInTwoSteps()
        Dim OmidPay As New POSOmidPay(IP, Port, True)
        AddHandler OmidPay.POSWaitforAck, Sub(r) OmidPay.Ack = True
        AddHandler OmidPay.POSResponse, AddressOf Responded

        OmidPay.PayAmount({18000}, {}, {})

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal("603799******1234", Paid.CardNumber)
    End Sub

    <Fact>
    Public Sub MellatSellsASplitPaymentWithItsAccounts()
        Dim Mellat As New POSMellat(IP, Port, True)
        AddHandler Mellat.POSWaitforAck, Sub(r) Mellat.Ack = True
        AddHandler Mellat.POSResponse, AddressOf Responded

        Mellat.PayAmount({10000, 9000}, {"101", "102"}, {}, {}, False)

        Dim Paid = Answered()
        Assert.Equal(0, Paid.ResponseCode)
        Assert.Equal(19000, Paid.AffectedAmount)
        Assert.Contains("AI003101AI003102", ReceivedWith(Seen, "TA00519000"))
    End Sub

    <Fact>
    Public Sub IranKishOverTheSerialLineReversesARefusal()
        Dim IranKish As New POSIranKish(SerialLine, True, "SN1", Nothing, "T1")
        AddHandler IranKish.POSWaitforAck, Sub(r)
                                                 IranKish.Ack_Result = "refused"
                                                 IranKish.Ack = True
                                             End Sub
        AddHandler IranKish.POSResponse, AddressOf Responded

        IranKish.PayAmount_SSP1126({21000}, {}, {})

        Assert.Equal(107, Answered().ResponseCode)
        Assert.Contains(".ttyPOS0.terminal", ReceivedWith(Seen, "RP0010XS"))
    End Sub

End Class
