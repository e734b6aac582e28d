Namespace A

    ''' <summary>The SMS panels modAPI.SendSMS can send through (Globals.CurrentDatabaseConfiguration).</summary>
    Public Enum ServiceProvider
        Razpayamak
        SMSNegin
        Nornemex
        Niksms
        KavehNegar
        Negaresh
        FaraPayamak
        SMSAtiyePardaz
    End Enum

    ''' <summary>The SMS panel's settings that modAPI.SendSMS reads.</summary>
    Public Class DatabaseConfiguration
        Public SMSServiceProvider As ServiceProvider
        Public SMSUsername As String = ""
        Public SMSPassword As String = ""
        ''' <summary>The panel's line: a number, or an API key with the sender on its second line.</summary>
        Public SMSLogin As String = ""
        Public SMSSenderNumber As String = ""
    End Class

    Partial Module Globals
        Public CurrentDatabaseConfiguration As New DatabaseConfiguration
    End Module

    ''' <summary>The SMS panel's settings SharedFunctions.SendSms reads (PublicVariables.Current.SmsSettings).</summary>
    Partial Public Module PublicVariables
        Public Enum SmsProviders
            Razpayamak
            Negin
            Nornemex
            NikSms
            KaveNegar
            NegareshPayamak
            FaraPayamak
            AtiyePardaz
        End Enum

        Public Class SmsSetting
            Public Provider As SmsProviders
            Public UserName As String = ""
            Public Password As String = ""
            ''' <summary>The panel's line: a number, or an API key with the sender on its second line.</summary>
            Public SenderNumber As String = ""
            Public ServiceCode As Integer
        End Class

        Partial Public Class PublicSettings
            Public SmsSettings As New SmsSetting
        End Class

        ''' <summary>The status text of the last array send through KaveNegar.</summary>
        Public KaveNegarStatus As String
    End Module

    ''' <summary>The program's texts by number (Mod_Language's table), as modAPI reads them.</summary>
    Partial Module Language
        Public ReadOnly Property Values As String()
            Get
                Return Str_Language_Txt
            End Get
        End Property
    End Module

    ''' <summary>The program's texts by number (Mod_Language's table), as SharedFunctions reads them.</summary>
    Public Module LanguageTexts
        Public ReadOnly Property Messages As String()
            Get
                Return Str_Language_Txt
            End Get
        End Property
    End Module

    Partial Module SharedFunctions
        ''' <summary>The text shown for a panel's reply code that is no message id: the failure text and the code.</summary>
        Friend Function GetSmsErrorText(ByVal code As Object) As String
            Return Str_Language_Txt(63) & " (" & CStr(code) & ")"
        End Function
    End Module
End Namespace
