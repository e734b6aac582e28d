Imports System.Net

''' <summary>
''' The SMS panels SendSms chooses among (Config.Sms.Provider), called as SendSms calls them,
''' at the endpoints of the program's app.config (the stand-in stubs/Sms, started by
''' stubs/start.sh). SendSms itself cannot run here: its Razpayamak branch shows the answer in
''' the window (MainWindow.MsgShow), and Mono has no WPF to compile it against. Nor can Mono's
''' WCF find a contract by its configuration name in an assembly with WPF types, so each client
''' is given its configured endpoint's address.
''' </summary>
Public Class SmsTests

    Private ReadOnly Account As String = "user" & Guid.NewGuid().ToString("N").Substring(0, 12)

    ''' <summary>The one message the stand-in has sent from this account: panel, operation, account, sender, number, text.</summary>
    Private Function SentOne() As String()
        Using client As New WebClient With {.Encoding = Text.Encoding.UTF8}
            Return Assert.Single(client.DownloadString("http://127.0.0.1:18081/").Split(ControlChars.Lf).Select(Function(l) l.Split(ControlChars.Tab)).
                Where(Function(r) r.Length = 7 AndAlso r(3) = Account).Select(Function(r) r.Skip(1).ToArray()))
        End Using
    End Function

    Private Shared ReadOnly Binding As New ServiceModel.BasicHttpBinding

    Private Shared Function Address(ByVal name As String) As ServiceModel.EndpointAddress
        Dim client As ServiceModel.Configuration.ClientSection = System.Configuration.ConfigurationManager.GetSection("system.serviceModel/client")
        Return New ServiceModel.EndpointAddress(client.Endpoints.Cast(Of ServiceModel.Configuration.ChannelEndpointElement)().First(Function(e) e.Name = name).Address)
    End Function

    <Fact>
    Public Sub Razpayamak_sends_and_answers_with_the_message_id()
        Dim client As New LanriFen.Razpayamak.SendSoapClient(Binding, Address("Razpayamak"))
        Dim result As String = client.SendSimpleSMS2(Account, "secret", "989123456789", "3000", "Your order is ready", False)

        Dim row As String() = SentOne()
        Assert.Equal({"razpayamak", "989123456789", "Your order is ready"}, {row(0), row(4), row(5)})
        ' SendSms takes an answer longer than 3 characters as sent.
        Assert.True(result.Length > 3)
    End Sub

    <Fact>
    Public Sub SMSNegin_sends_from_the_portal_code()
        Dim client As New LanriFen.SMSNegin.SendSMSSoapClient(Binding, Address("SMSNegin"))
        client.SingleSMSEngine("3000", Account, "secret", "989123456789", "Your order is ready", False, 0)

        Assert.Equal({"negin", "3000", "989123456789"}, SentOne().Where(Function(f, i) i = 0 OrElse i = 3 OrElse i = 4).ToArray())
    End Sub

    <Fact>
    Public Sub Nornemex_sends_with_its_message_code()
        Dim client As New LanriFen.Nornemex.services_smsSoapClient(Binding, Address("Nornemex"))
        client.singleSMS("3000", Account, "secret", "989123456789", "Your order is ready", 100)

        Assert.Equal({"nornemex", "989123456789", "Your order is ready"}, SentOne().Where(Function(f, i) i = 0 OrElse i >= 4).ToArray())
    End Sub

    <Fact>
    Public Sub NikSMS_sends_a_point_to_point_message()
        Dim client As New LanriFen.NikSMS.NiksmsWebserviceClient(Binding, Address("NikSMS"))
        Dim model As New LanriFen.NikSMS.PtpSmsModel With {.Message = New LanriFen.NikSMS.ArrayOfString From {"Your order is ready"}, .Numbers = New LanriFen.NikSMS.ArrayOfString From {"989123456789"},
            .YourMessageId = New LanriFen.NikSMS.ArrayOfLong From {1}, .SendOn = Now, .SenderNumber = "3000", .SendType = LanriFen.NikSMS.OperatorSmsSendType.Normal}
        Dim result As LanriFen.NikSMS.ReturnSmsResult = client.PtpSms(New LanriFen.NikSMS.AuthenticationModel With {.Username = Account, .Password = "secret"}, model)

        Assert.Equal({"niksms", "989123456789", "Your order is ready"}, SentOne().Where(Function(f, i) i = 0 OrElse i >= 4).ToArray())
        Assert.Equal(LanriFen.NikSMS.SmsReturn.Successful, result.Status)
    End Sub
End Class
