Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class PhonePage

    ''' <summary>
    ''' The page's waits: the idle one and the one that sends the customer back; a key press
    ''' stops both.
    ''' </summary>
    Private ReadOnly _IdleTimer As New DispatcherTimer
    Private ReadOnly _BackTimer As New DispatcherTimer

    ''' <summary>
    ''' Whether the number starts hidden behind the eye button.
    ''' </summary>
    Private NotInheritable Class _Setting
        Public Shared PhoneEyeStatus As Boolean
    End Class

End Class
End Namespace
