Imports System.Windows.Media

Namespace LanriFen

''' <summary>
''' The kiosk's voice prompts and key sounds: Media\Voice\&lt;name&gt;.wav beside the program,
''' the language's own recording (&lt;name&gt;_En.wav...) first, played on the prompt player of
''' SoundModule when the settings' Sound switch is on.
''' </summary>
Public NotInheritable Class Sound

    Public Delegate Sub SoundDelegate(ByVal _Item As Object)

    Public Enum SoundItem
        ChoosePayment
        InsertCard
        PaymentFailed
        PaymentFailedChoose
    End Enum

    Public Enum VoiceName
        PageLoad
        EnterPhone
        EnterBoneCode
        Incomplete
        Complete
        CodeComplete
        CodeInvalid
        TableComplete
        TableEmpty
        [Error]
    End Enum

    Public Enum EffectName
        Button
        ButtonClick
        ButtonUp
        Key
        KeyPress
        NumDown
        NumberDown
        Delete
        DelDown
        DeleteDown
        KeyDown
        KeyUp
    End Enum

    Public Shared Sub PlaySound(ByVal _Item As Object)
        Try
            If Not SettingItems.Sound Then Return
            Dim folder As String = AppDomain.CurrentDomain.BaseDirectory & "Media\Voice\"
            Dim path As String = folder & _Item.ToString() & "_" & Config.Language.ToString() & ".wav"
            If Not IO.File.Exists(path) Then path = folder & _Item.ToString() & ".wav"
            If Not IO.File.Exists(path) Then Return
            mplayer.Stop()
            mplayer.Open(New Uri(path))
            mplayer.Play()
        Catch ex As Exception
            ex.Source = "PlaySound " & _Item.ToString()
            KioskModule.LogError(ex, False)
        End Try
    End Sub

End Class

End Namespace
