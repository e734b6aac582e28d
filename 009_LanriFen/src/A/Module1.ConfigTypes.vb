Namespace A
Partial Module Module1

    ''' <summary>
    ''' The ratio of the kiosk's screen (ScreenWidth, ScreenHeight) to the design size, which every
    ''' page multiplies its design coordinates by.
    ''' </summary>
    Public Structure ScaleInfo
        Public WidthRatio As Double
        Public HeightRatio As Double
    End Structure

    Public Enum Languages
        Fa
        En
        Ar
    End Enum

    Public Enum SmsProvider
        None
        Razpayamak
        SmsNegin
        Nornemex
        NikSms
    End Enum

    ''' <summary>
    ''' The SMS panel SendSms sends through: which provider, its login and sender number.
    ''' </summary>
    Public Structure SmsInfo
        Public Provider As SmsProvider
        Public Username As String
        Public Password As String
        Public SenderNumber As String
        Public MessageCode As Integer
    End Structure

    ''' <summary>
    ''' The kiosk's size in pixels, which the start sets from its screen code and scale.
    ''' </summary>
    Public ScreenWidth As Integer = 1280
    Public ScreenHeight As Integer = 1024

    Public Structure ConfigInfo
        Public Language As Languages
        Public Sms As SmsInfo

        ''' <summary>
        ''' The font the pages write in: a Latin one for English, a Persian one otherwise.
        ''' </summary>
        Public ReadOnly Property FontName As String
            Get
                Return If(Language = Languages.En, "Segoe UI", "Tahoma")
            End Get
        End Property
    End Structure

End Module
End Namespace
