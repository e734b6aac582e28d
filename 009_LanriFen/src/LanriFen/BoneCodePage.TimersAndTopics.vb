Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class BoneCodePage

    ''' <summary>
    ''' The page's waits for showing the bill and the payment's result; leaving stops both.
    ''' </summary>
    Private ReadOnly TimerShowBill As New DispatcherTimer
    Private ReadOnly TimerShowPayResult As New DispatcherTimer

    ''' <summary>
    ''' Where the page's pictures and backgrounds are, beside the program.
    ''' </summary>
    Private Const dirImages As String = "Images\BoneCode\"
    Private Const dirBackImages As String = "Images\BoneCode\Backgrounds\"

    ''' <summary>
    ''' The voucher's credit: what one unit of the member's fee is worth, and the least credit a
    ''' member needs left to pay with the voucher.
    ''' </summary>
    Public Shared MoneyCredit As Decimal = 100
    Public Shared MinCredit As Decimal

    Private Enum TopicName
        Foods
        Services
    End Enum

    ''' <summary>
    ''' Which menu the order comes from: services take the member's dependants' fees.
    ''' </summary>
    Private NotInheritable Class TopicInfoOrder
        Public Shared MenuMode As TopicName = TopicName.Foods
    End Class

End Class
End Namespace
