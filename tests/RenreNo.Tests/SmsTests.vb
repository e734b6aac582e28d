Imports System.Net
Imports System.Threading
Imports A
Imports RenreNo

''' <summary>
''' The SMS senders (A.modAPI.SendSMS, A.SharedFunctions.SendSms) through the panels' web-service
''' clients, whose endpoints the program's app.config points at the SMS stand-in (stubs/start.sh).
''' NikSMS is not among them: its models name their properties through hidden strings, so its path
''' stops there.
''' </summary>
Public Class SmsTests

    Public Sub New()
        MessageBoxes.Answer(Sub() Sys.Lang = MC.Language.Fa)
    End Sub

    ''' <summary>
    ''' Runs a send as the screens do it, on a thread with no window's synchronization context
    ''' (SMSOrder and MenuCustomers start a thread of their own for it): under Mono a web-service
    ''' call may wait for that context, which the call itself blocks, until its timeout. Returns the
    ''' texts of the message boxes shown.
    ''' </summary>
    Private Shared Function Run(ByVal send As Action) As List(Of String)
        SynchronizationContext.SetSynchronizationContext(Nothing)
        Return MessageBoxes.Answer(send)
    End Function

    ''' <summary>What the stand-in has sent from this account: one row a message (panel, operation, account, sender, number, text).</summary>
    Private Shared Function Sent(ByVal account As String) As List(Of String())
        Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Return client.DownloadString("http://127.0.0.1:18081/").Split(ControlChars.Lf).Select(Function(l) l.Split(ControlChars.Tab)).
                Where(Function(r) r.Length = 7 AndAlso r(3) = account).Select(Function(r) r.Skip(1).ToArray()).ToList()
        End Using
    End Function

    Private Shared Function NewAccount() As String
        Return "user" & Guid.NewGuid().ToString("N").Substring(0, 12)
    End Function

    <Theory>
    <InlineData(PublicVariables.SmsProviders.Razpayamak, "razpayamak")>
    <InlineData(PublicVariables.SmsProviders.Negin, "negin")>
    <InlineData(PublicVariables.SmsProviders.Nornemex, "nornemex")>
    <InlineData(PublicVariables.SmsProviders.KaveNegar, "kavenegar")>
    <InlineData(PublicVariables.SmsProviders.NegareshPayamak, "negareshpayamak")>
    <InlineData(PublicVariables.SmsProviders.FaraPayamak, "farapayamak")>
    <InlineData(PublicVariables.SmsProviders.AtiyePardaz, "atiyepardaz")>
    Public Sub SendSms_sends_a_message_to_each_number_through_the_chosen_panel(ByVal provider As PublicVariables.SmsProviders, ByVal panel As String)
        Dim account As String = NewAccount()
        PublicVariables.Current.SmsSettings = New PublicVariables.SmsSetting With {.Provider = provider, .UserName = account, .Password = "secret", .SenderNumber = "3000" & vbCrLf & "30001234", .ServiceCode = 1}
        If provider = PublicVariables.SmsProviders.Negin OrElse provider = PublicVariables.SmsProviders.Nornemex Then PublicVariables.Current.SmsSettings.SenderNumber = "3000"

        Run(Sub() A.SharedFunctions.SendSms("6912345678'6987654321,Your order is ready"))

        Dim rows As List(Of String()) = Sent(account)
        Assert.Equal({"6912345678", "6987654321"}, rows.Select(Function(r) r(4)).ToArray())
        Assert.All(rows, Sub(r)
                             Assert.Equal(panel, r(0))
                             Assert.StartsWith("Your order is ready", r(5))
                         End Sub)
        If provider = PublicVariables.SmsProviders.AtiyePardaz Then Assert.Equal("30001234", rows(0)(3))
    End Sub

    <Theory>
    <InlineData(ServiceProvider.Razpayamak, "razpayamak")>
    <InlineData(ServiceProvider.SMSNegin, "negin")>
    <InlineData(ServiceProvider.Nornemex, "nornemex")>
    <InlineData(ServiceProvider.KavehNegar, "kavenegar")>
    <InlineData(ServiceProvider.Negaresh, "negareshpayamak")>
    <InlineData(ServiceProvider.FaraPayamak, "farapayamak")>
    <InlineData(ServiceProvider.SMSAtiyePardaz, "atiyepardaz")>
    Public Sub SendSMS_sends_the_message_with_its_fields_filled_through_the_chosen_panel(ByVal provider As ServiceProvider, ByVal panel As String)
        Dim account As String = NewAccount()
        Dim login As String = If(provider = ServiceProvider.KavehNegar OrElse provider = ServiceProvider.SMSAtiyePardaz, "key" & account & vbCrLf & "30001234", "3000")
        Globals.CurrentDatabaseConfiguration = New DatabaseConfiguration With {.SMSServiceProvider = provider, .SMSUsername = account, .SMSPassword = "secret", .SMSLogin = login, .SMSSenderNumber = "1"}
        Globals.TemporaryBarcode = "B-17"

        Dim shown As List(Of String) = Run(Sub() A.modAPI.SendSMS("6912345678,Order {ID} for {CellNumber},6955555555"))

        Dim rows As List(Of String()) = Sent(If(provider = ServiceProvider.KavehNegar, "key" & account, account))
        Dim row As String() = Assert.Single(rows)
        Assert.Equal(panel, row(0))
        Assert.Equal("6912345678", row(4))
        Assert.StartsWith("Order B-17 for 6955555555", row(5))
        If provider = ServiceProvider.KavehNegar OrElse provider = ServiceProvider.SMSAtiyePardaz Then Assert.Equal("30001234", row(3))
        If provider <> ServiceProvider.SMSAtiyePardaz Then Assert.Equal({Str_Language_Txt(62)}, shown)
    End Sub

    <Theory>
    <InlineData(ServiceProvider.KavehNegar)>
    <InlineData(ServiceProvider.Negaresh)>
    <InlineData(ServiceProvider.FaraPayamak)>
    Public Sub SendSMS_to_an_empty_number_is_refused_by_the_panel_and_says_so(ByVal provider As ServiceProvider)
        Dim account As String = NewAccount()
        Globals.CurrentDatabaseConfiguration = New DatabaseConfiguration With {.SMSServiceProvider = provider, .SMSUsername = account, .SMSPassword = "secret", .SMSLogin = "3000"}

        Dim shown As List(Of String) = Run(Sub() A.modAPI.SendSMS(",Your order is ready"))

        Assert.Empty(Sent(account))
        Assert.StartsWith(Str_Language_Txt(63), Assert.Single(shown))
    End Sub

    <Fact>
    Public Sub SendSMS_through_Negin_that_fails_says_so()
        Dim account As String = NewAccount()
        Globals.CurrentDatabaseConfiguration = New DatabaseConfiguration With {.SMSServiceProvider = ServiceProvider.SMSNegin, .SMSUsername = account, .SMSPassword = "secret", .SMSLogin = "line", .SMSSenderNumber = "1"}

        Dim shown As List(Of String) = Run(Sub() A.modAPI.SendSMS("6912345678,Your order is ready"))

        Assert.Empty(Sent(account))
        Assert.Equal({Str_Language_Txt(63)}, shown)
    End Sub

    <Fact>
    Public Sub The_panel_credit_falls_by_the_messages_sent()
        Dim account As String = NewAccount()
        PublicVariables.Current.SmsSettings = New PublicVariables.SmsSetting With {.Provider = PublicVariables.SmsProviders.Razpayamak, .UserName = account, .Password = "secret", .SenderNumber = "3000"}
        SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim before As Double = New RenreNo.Razpayamak.SendSoapClient().GetCredit(account, "secret")

        Run(Sub() A.SharedFunctions.SendSms("6912345678'6987654321,Your order is ready"))

        SynchronizationContext.SetSynchronizationContext(Nothing)
        Assert.Equal(before - 2, New RenreNo.Razpayamak.SendSoapClient().GetCredit(account, "secret"))
    End Sub
End Class
