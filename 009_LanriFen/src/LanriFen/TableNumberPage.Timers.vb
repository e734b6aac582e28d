Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class TableNumberPage

    ''' <summary>
    ''' The page's own wait and the kiosk's shared one; approving or leaving stops both.
    ''' </summary>
    Private ReadOnly TableTimer As New DispatcherTimer
    Private ReadOnly GLobalTimers As New DispatcherTimer

End Class
End Namespace
