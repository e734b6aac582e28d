' Holds setting-form handlers for checking the SMS account credit and for the tax mode controls.
' The credit handler reads the chosen provider and its login values from
' MainServer.Self.SettingPanelBar. It then calls that provider's SOAP client, formats the reply
' and writes it to CreditTxt. The tax handlers use confirmation prompts from MsgBoxRInput and
' localized texts from S.S, and they toggle control state. Failures in the credit check are passed
' to ShowError under a fixed source tag.
Imports System.ComponentModel
Imports System.Windows
Imports NorberiaUtils.EasyCryptoAES
Imports OnBarcode.Barcode
Imports TaxCollectData.Library
Imports My
Imports RenreNo.LanviRa
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Each provider branch leaves its reply in CreditText, and CreditText ends up in CreditTxt. Any exception from
    ''' a call or conversion goes to the Catch below.
    ''' </summary>
    Private Sub CreditButt_Click(sender As Object, e As EventArgs) Handles CreditButt.Click
        Try
            Dim CreditText As String = ""
            If MainServer.Self.SettingPanelBar.ServerEst = EServers.Razpayamak Then
                Dim SmsClient As New Razpayamak.SendSoapClient()
                CreditText = SmsClient.GetCredit(MainServer.Self.SettingPanelBar.SMS_UserName, MainServer.Self.SettingPanelBar.SMS_Password)
                ' CDbl throws on a non-numeric reply, which sends error text from the provider to
                ' the Catch rather than to the box. A reply of "0" shows S.S(505). A reply of
                ' "250" is formatted with the "d45" pattern and followed by S.S(506).
                If CDbl(CreditText) = 0 Then
                    CreditText = S.S(505)
                Else
                    CreditText = CInt(CreditText).ToString(RLC.RGL("d45"))
                    CreditText &= S.S(506)
                End If

            ElseIf MainServer.Self.SettingPanelBar.ServerEst = EServers.SMSNegin Then
                Dim SmsClient As New SMSNegin.SendSMSSoapClient()
                CreditText = SmsClient.GetSystemCredit(CInt(MainServer.Self.SettingPanelBar.SMS_LineNumber), MainServer.Self.SettingPanelBar.SMS_UserName, MainServer.Self.SettingPanelBar.SMS_Password)
                ' A two-character reply that starts with ChrW(1607) is treated as a code and
                ' turned into text by CharTools.GetChar. Every other reply must convert with CInt,
                ' or the Catch handles it.
                If CreditText.Length = 2 And CreditText.Substring(0, 1) = ChrW(1607) Then
                    CreditText = CharTools.GetChar(CreditText)
                Else
                    CreditText = CInt(CreditText).ToString(RLC.RGL("d45"))
                End If
            ElseIf MainServer.Self.SettingPanelBar.ServerEst = EServers.Nornemex Then

                Dim SmsClient As New Nornemex.services_smsSoapClient()

            ElseIf MainServer.Self.SettingPanelBar.ServerEst = EServers.KaveNegar Then
                Dim SmsClient As New KaveNegar.v1SoapClient()
                Dim Status As Integer
                Dim StatusMessage As String
                ' A line-number setting longer than 15 characters is read as an API key. Only the
                ' text before the first carriage return is used, so a value like "KEY" & vbCr &
                ' "extra" sends "KEY". Shorter or empty settings fall back to the user name and
                ' password.
                If MainServer.Self.SettingPanelBar.SMS_LineNumber IsNot Nothing AndAlso MainServer.Self.SettingPanelBar.SMS_LineNumber.Length > 15 Then
                    Dim ApiKey As String = MainServer.Self.SettingPanelBar.SMS_LineNumber.Split(CChar(vbCr))(0)
                    Dim Body As New KaveNegar.RemainCreditByApiKeyRequestBody(ApiKey, Status, StatusMessage)
                    Dim Req As New KaveNegar.RemainCreditByApiKeyRequest(Body)
                    CreditText = SmsClient.RemainCreditByApiKey(ApiKey, Status, StatusMessage)
                Else
                    Dim Body As New KaveNegar.RemainCreditByLoginInfoRequestBody(MainServer.Self.SettingPanelBar.SMS_UserName, MainServer.Self.SettingPanelBar.SMS_Password, Status, StatusMessage)
                    Dim Req As New KaveNegar.RemainCreditByLoginInfoRequest(Body)
                    CreditText = SmsClient.RemainCreditByLoginInfo(MainServer.Self.SettingPanelBar.SMS_UserName, MainServer.Self.SettingPanelBar.SMS_Password, 0, StatusMessage)
                End If

                ' Shows StatusMessage after either credit call, before the box is updated.
                MsgBox(StatusMessage, , Nothing)

            ElseIf MainServer.Self.SettingPanelBar.ServerEst = EServers.NegareshPayamak Then
                Dim SmsClient As New NegareshPayamak.SendSoapClient()
                CreditText = SmsClient.GetCredit(MainServer.Self.SettingPanelBar.SMS_UserName, MainServer.Self.SettingPanelBar.SMS_Password)
                ' A non-numeric reply from this provider is shown unchanged instead of throwing.
                ' Numeric replies use the "d43" pattern, not "d45".
                If IsNumeric(CreditText) = False Then
                    CreditText = CreditText
                Else
                    Dim Credit As Integer = CInt(CreditText)
                    CreditText = Credit.ToString(RLC.RGL("d43"))

                End If
            End If
            ' When no branch assigns CreditText, the box is cleared.
            CreditTxt.Text = CreditText
        Catch ex As Exception
            ' The fixed source tag tells ShowError which handler failed.
            ex.Source = "aea504"
            ShowError(ex, True)
        End Try
    End Sub


    ''' <summary>
    ''' The button's own caption serves as the on/off state. Each call confirms the switch in the
    ''' direction that caption implies.
    ''' </summary>
    Private Sub DetachTax(sender As Button, e As EventArgs)
        Dim ReqCont As Boolean
        ' The caption swaps between S.S(507) and S.S(508) only when the request succeeds.
        If sender.Text = S.S(507) Then
            ReqCont = MsgBoxRInput(S.S(2), False, True, True, 30, False, True)
            If ReqCont Then sender.Text = S.S(508)
        Else
            ReqCont = MsgBoxRInput(S.S(4), False, True, True, 30, False, True)
            If ReqCont Then sender.Text = S.S(507)
        End If
        ' A declined prompt shows the critical S.S(473) message and leaves the caption as it was.
        If ReqCont Then
            MsgBox(S.S(465), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, S.S(103))
        Else
            MsgBox(S.S(473), MsgBoxStyle.Critical +
                                                MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, S.S(102))
        End If

    End Sub

    Private Sub GetDataAryaButt_Click(sender As Object, e As EventArgs) Handles GetDataAryaButt.Click

    End Sub

    Private Sub RBDetachMode_CheckedChanged(sender As Object, e As EventArgs) Handles RBDetachMode.CheckedChanged
        ' Both controls follow the radio button, so unchecking it makes NUDTax editable and hides
        ' TaxtoAllGoodsButt again.
        NUDTax.ReadOnly = RBDetachMode.Checked
        TaxtoAllGoodsButt.Visible = RBDetachMode.Checked
    End Sub


    Private Sub ResetOrderButt_Click(sender As Object, e As EventArgs) Handles ResetOrderButt.Click
        ' A confirmed prompt only shows the S.S(509) message. This handler changes no other state.
        If MsgBoxRInput(R.d150, False, True, True, 30, False, True) = True Then
            MsgBox(S.S(509), MsgBoxStyle.MsgBoxRight, S.S(103))
        End If
    End Sub


End Class
End Namespace
