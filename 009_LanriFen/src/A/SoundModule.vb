' Plays recorded audio prompts from files under the application's base directory, preferring a
' file suffixed with the current Config.Language and falling back to one without it. Two
' module-level MediaPlayer fields are used: mplayer for the prompts listed in ssd, and mplayer1
' for the numbered VasSize clips, so the two can play at the same time. The enums number screens
' and service pages. Prompt 11 is gated by fstTime and count so that repeated requests do not
' restart it while it is still playing.
Imports System.Windows.Threading
Imports System.Windows.Media
Imports System.Data.SqlClient
Imports System.IO
Imports System.Runtime



Namespace A
Module SoundModule

    ''' <summary>
    ''' Values are set explicitly and 19 is skipped, so the numbers cannot be treated as a
    ''' contiguous range.
    ''' </summary>
    Public Enum ScreenNo
        Screen_Home = 1
        Screen_ServiceSelection = 2
        Screen_PhoneNumber = 3
        Screen_ChargeConfirm = 4
        Screen_ChargePayment = 5
        Screen_ChargeFinalize = 6
        Screen_BalanceCheck_CallingNumber = 7
        Screen_BalanceCheck_Payment = 8
        Screen_BalanceCheck_FinalizeNoBalance = 9
        Screen_BalanceCheck_NonPreePayType = 10
        Screen_BalanceCheck_ConfirmShowRemainValue = 11
        Sreen_BalanceCheck_ShowRemainValue = 12
        Screen_PayNumber_SelectBill = 13
        Screen_PayNumber_EnterBillID = 14
        Screen_PayNumber_ConfirmBill = 15
        Screen_PayNumber_PaymentMethod = 16
        Screen_ChangeOperator_OperatorSelect = 17
        Screen_ChangeOperator_PhoneNumber = 18
        Screen_InternetPurchase_OperatorSelect = 20
        Screen_InternetPurchase_PhoneNumber = 21
        Screen_InternetPurchase_ConfirmPayment = 22
        Screen_InternetPurchase_Payment = 23
        Screen_InternetPurchase_Finalize = 24
        Screen_ConfirmVasCharge_Payment = 25
        Screen_ConfirmVasChargeSize = 26
        Screen_ConfirmVasChargePayment = 27
        Screen_ConfirmVasChargeFinalize = 28
    End Enum

    ''' <summary>
    ''' No values are given, so these run from 0 (SelectMainSubMenu) to 13 (Finalize) in declaration
    ''' order.
    ''' </summary>
    Public Enum ActiveServicePage
        SelectMainSubMenu
        BalanceCheck
        DirectDebit
        VasRecharge1
        VasRecharge2
        ChargeRecharge
        BillPayment
        InternetPackage
        ChangeOperator
        PhoneNumberEntry
        PackageSelection
        ConfirmPayment
        Payment
        Finalize
    End Enum

    Public Delegate Sub PlayStringsDelegate(index As Integer)

    ''' <summary>
    ''' This is the dispatcher of whichever thread first initializes the module.
    ''' </summary>
    Public dispatcher As Object = System.Windows.Threading.Dispatcher.CurrentDispatcher

    ''' <summary>
    ''' There are 14 entries, so played_strings accepts indexes 0 to 13; any other value throws, and
    ''' that method has no handler.
    ''' </summary>
    Dim ssd() As String = {"\Media\HomePageTxt\1.wav", "\Media\HomePageTxt\2.wav", "\Media\HomePageTxt\3.wav", "\Media\HomePageTxt\4.wav", "\Media\HomePageTxt\5.wav", "\Media\HomePageTxt\6.wav", "\Media\HomePageTxt\7.wav", "\Media\HomePageTxt\8.wav", "\Media\HomePageTxt\9.wav", "\Media\HomePageTxt\10.wav", "\Media\HomePageTxt\11.wav", "\Media\HomePageTxt\12.wav", "\Media\HomePageTxt\13.wav", "\Media\HomePageTxt\14.wav"}


    ''' <summary>
    ''' This counts requests for prompt 11 that were skipped while fstTime was False.
    ''' </summary>
    Dim count As Integer


    Public WithEvents mplayer As MediaPlayer = New MediaPlayer
    ''' <summary>
    ''' This is cleared after prompt 11 starts. It is set again when mplayer raises MediaEnded, or
    ''' after more than 10 skipped requests.
    ''' </summary>
    Private fstTime As Boolean = True
    Public WithEvents mplayer1 As MediaPlayer = New MediaPlayer
    Public vasuserC As System.Windows.Controls.UserControl
    ''' <summary>
    ''' Index arrives as a String and is converted implicitly, both for the comparison with 11 and
    ''' for the array lookup.
    ''' </summary>
    Sub played_strings(ByVal index As String)
        If mplayer.Source IsNot Nothing Then
            If mplayer.Source.AbsoluteUri.Contains(ssd(0)) Then


                mplayer.Stop()
            End If

        End If

        ' While prompt 11 is blocked, each repeat only bumps count. Starting from 0, the 11th
        ' skipped call makes count 11, which is greater than 10, so count resets and the next call
        ' plays again. If no file was found, no MediaEnded will come, so this counter is the only
        ' way to unblock.
        If index = 11 AndAlso Not fstTime Then
            count += 1
            If count > 10 Then
                count = 0
                fstTime = True
            End If
        Else
            ' Candidates are checked in order: language .wav, language .mp3, plain .wav, plain
            ' .mp3. Only the first one that exists is played.
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & "_" & Config.Language.ToString() & ".wav") Then
                ' Assigning a new player to a WithEvents field moves the MediaEnded handler to it,
                ' so open_strings still fires for this instance.
                mplayer = New MediaPlayer
                mplayer.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & "_" & Config.Language.ToString() & ".wav"))
                mplayer.Play()
            ElseIf IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & "_" & Config.Language.ToString() & ".mp3") Then
                mplayer = New MediaPlayer
                mplayer.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & "_" & Config.Language.ToString() & ".mp3"))
                mplayer.Play()
            ElseIf IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & ".wav") Then
                mplayer = New MediaPlayer
                mplayer.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & ".wav"))
                mplayer.Play()
            ElseIf IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & ".mp3") Then
                mplayer = New MediaPlayer
                mplayer.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\HomePageTxt\" & ssd(index) & ".mp3"))
                mplayer.Play()

            End If

            If index = 11 Then
                fstTime = False
            End If
        End If
    End Sub

    Private Sub open_strings(ByVal sender As MediaPlayer, ByVal e As EventArgs) Handles mplayer.MediaEnded
        fstTime = True
    End Sub

    Private Sub open_strings123(ByVal sender As MediaPlayer, ByVal e As EventArgs) Handles mplayer1.MediaEnded
        If sender.Source.AbsoluteUri.Contains("17") Or sender.Source.AbsoluteUri.Contains("18") Or sender.Source.AbsoluteUri.Contains("19") Or sender.Source.AbsoluteUri.Contains("20") Or sender.Source.AbsoluteUri.Contains("21") Or sender.Source.AbsoluteUri.Contains("22") Then

        ElseIf sender.Source.AbsoluteUri.Contains("181") Then

        End If

    End Sub
    Public Sub VasSizePlay(inx As String)
        Try
            mplayer1.Stop()
            ' This pads the value to two digits by adding 100 and dropping the first character.
            ' For example, "5" becomes 105 and then "05", while "12" becomes 112 and then "12".
            inx = (CDbl(inx) + 100).ToString.Substring(1)
            mplayer1 = New MediaPlayer
            ' Only .wav files are looked for here: first the language-specific one, then the plain
            ' one. If neither exists, nothing plays.
            If IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\VasSize\" & inx & "_" & Config.Language.ToString() & ".wav") Then
                mplayer1.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\VasSize\" & inx & "_" & Config.Language.ToString() & ".wav"))

                mplayer1.Play()

            ElseIf IO.File.Exists(AppDomain.CurrentDomain.BaseDirectory & "\Media\VasSize\" & inx & ".wav") Then
                mplayer1.Open(New Uri(AppDomain.CurrentDomain.BaseDirectory & "\Media\VasSize\" & inx & ".wav"))

                mplayer1.Play()

            End If
        Catch ex As Exception
            ' This catches failures such as CDbl rejecting non-numeric input.
            KioskModule.LogError(ex, False)
        End Try
    End Sub


End Module
End Namespace
