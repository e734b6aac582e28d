Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class RecipePage

    Private Enum PcPosBank
        Meli
        Sarmayeh
    End Enum

    Private Enum ColorType
        Blue
        Green
    End Enum

    ''' <summary>
    ''' The receipt's colour scheme.
    ''' </summary>
    Private NotInheritable Class AppSettings
        Public Shared F_COLOR As ColorType = ColorType.Blue
    End Class

    Private Delegate Sub PcPosDelegate(ByVal _Bank As PcPosBank)

    ''' <summary>
    ''' The bank whose terminal took the payment; the receipt shows its logo and name.
    ''' </summary>
    Private PaidBank As PcPosBank

    Private Sub StartPcPos(ByVal _Bank As PcPosBank)
        PaidBank = _Bank
    End Sub

End Class
End Namespace
