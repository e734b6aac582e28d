Imports System.Windows.Threading

Namespace LanriFen
Partial Public Class GuestNumberPage

    ''' <summary>
    ''' The keys' names: what follows "Ima_" is what a key adds to the number.
    ''' </summary>
    Private Const NameOne As String = "Ima_1"
    Private Const NameTwo As String = "Ima_2"
    Private Const NameThree As String = "Ima_3"
    Private Const NameFour As String = "Ima_4"
    Private Const NameFive As String = "Ima_5"
    Private Const NameSix As String = "Ima_6"
    Private Const NameSeven As String = "Ima_7"
    Private Const NameEight As String = "Ima_8"
    Private Const NameNine As String = "Ima_9"
    Private Const NameZero As String = "Ima_0"
    Private Const NameDel As String = "Ima_Del"
    Private Const NameCls As String = "Ima_Cls"
    Private Const NameDeny As String = "Ima_Deny"

    ''' <summary>
    ''' The page's pictures, beside the program.
    ''' </summary>
    Private Const ImgSplash As String = "Images\GuestNumber\Background.jpg"
    Private Const ImgPersonNum As String = "Images\GuestNumber\PersonNum.png"
    Private Const ImgNumberBox_Initial As String = "Images\GuestNumber\NumberBox.png"
    Private Const ImgNumberBox_Down As String = "Images\GuestNumber\NumberBoxDown.png"
    Private Const ImgNumberBox_Up As String = "Images\GuestNumber\NumberBox.png"
    Private Const ImgNumBack As String = "Images\GuestNumber\NumBack.png"
    Private Const ImgDeny As String = "Images\GuestNumber\Deny.png"

    ''' <summary>
    ''' The window's waits for the keyboard and for a new customer; a key press stops both.
    ''' </summary>
    Private ReadOnly TmrMainWindowContactKeyboard As New DispatcherTimer
    Private ReadOnly TmrMainWindowNewActivation As New DispatcherTimer

End Class
End Namespace
