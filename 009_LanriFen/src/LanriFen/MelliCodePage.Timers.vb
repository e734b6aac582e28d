Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class MelliCodePage

    ''' <summary>
    ''' The page's waits (the hint and the idle one); a key press or leaving stops both.
    ''' </summary>
    Private ReadOnly KTimer01 As New DispatcherTimer
    Private ReadOnly KTimer02 As New DispatcherTimer

End Class
End Namespace
