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
        ''' <summary>The barcode that takes the place of {ID} in a message; none until a sale sets one.</summary>
        Public TemporaryBarcode As String

        ''' <summary>The direction of this station's texts (Sys.RTL).</summary>
        Public ReadOnly Property IsRightToLeft As Boolean
            Get
                Return Global.RenreNo.Sys.RTL
            End Get
        End Property
    End Module

    ''' <summary>The state SharedFunctions.SendSms reads: the SMS panel's settings and the station's.</summary>
    Partial Public Class PublicVariables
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

        Public Shared Current As New PublicVariables
        Public Shared CompanyCode As Integer
        Public Shared BranchCode As Integer
        ''' <summary>The status text of the last array send through KaveNegar.</summary>
        Public Shared KaveNegarStatus As String

        Public SmsSettings As New SmsSetting
        ''' <summary>The text that takes the place of %Inventory of product% in a message.</summary>
        Public ProductInventory As String

        Public ReadOnly Property IsRightToLeft As Boolean
            Get
                Return Global.RenreNo.Sys.RTL
            End Get
        End Property

        Public Shared Sub LogError(ByVal ex As Exception, ByVal showMessage As Boolean)
            Global.RenreNo.CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Class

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

    Partial Module modAPI
        Private Sub SetToLog(ByVal ex As Exception, ByVal showMessage As Boolean)
            Global.RenreNo.CurrentLogger.LogException(ex, showMessage)
        End Sub
    End Module

    Partial Module SharedFunctions
        ''' <summary>The text shown for a panel's reply code that is no message id: the failure text and the code.</summary>
        Friend Function GetSmsErrorText(ByVal code As Object) As String
            Return Str_Language_Txt(63) & " (" & CStr(code) & ")"
        End Function
    End Module
End Namespace
