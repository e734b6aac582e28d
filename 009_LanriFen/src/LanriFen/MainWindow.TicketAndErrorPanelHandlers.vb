Imports System.Threading

Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The ticket number and error panels (ShowTicketNumber, ShowErrorMessage)"

    ''' <summary>
    ''' The panels' pictures (Images\Error\ beside the program) and the tags of the ticket
    ''' panel's cells.
    ''' </summary>
    Private Const _ImagePath_Error As String = "Images\Error\"
    Private Const _ImageName_ErrorGrid As String = "ErrorGrid.png"
    Private Const _ImageName_ErrorButton As String = "ErrorButton.png"
    Private Const _ImageName_ErrorHeader As String = "ErrorHeader.png"
    Private Const _ImageName_ErrorHR As String = "ErrorHR.png"
    Private Const _BodyName_ErrorHeaderNi As String = "ErrorHeaderNi"
    Private Const _BodyName_ErrorSave As String = "ErrorSave"
    Private Const _BodyName_ErrorHudur As String = "ErrorHudur"
    Private Const _BodyName_ErrorSmart As String = "ErrorSmart"
    Private Const _BodyName_ErrorTotalCredit As String = "ErrorTotalCredit"
    Private Const _BodyName_ErrorPaySadad As String = "ErrorPaySadad"
    Private Const _BodyName_ErrorPayKeshvari As String = "ErrorPayKeshvari"
    Private Const _BodyName_ErrorPayEtebari As String = "ErrorPayEtebari"
    Private Const _BodyName_ErrorPrintTicket As String = "ErrorPrintTicket"
    Private Const _BodyName_ErrorPrintReciept As String = "ErrorPrintReciept"
    Private Const _BodyName_ErrorMessage9 As String = "ErrorMessage9"
    ''' <summary>
    ''' The error panel's pictures for a man and for a woman (ErrorTakrar_M.png...).
    ''' </summary>
    Private Const _BodyName_ErrorExit_M As String = "_M"
    Private Const _BodyName_ErrorExit_F As String = "_F"

    ''' <summary>
    ''' Before a panel is built: what the main page has open over it is put away, and the
    ''' panel's prompt is said (the ticket's, an error's).
    ''' </summary>
    Private Sub HideHintBeforeTicket(ByVal state As Object)
        HintCan.Visibility = Visibility.Hidden
    End Sub

    Private Sub HideHintBeforeError(ByVal state As Object)
        HintCan.Visibility = Visibility.Hidden
    End Sub

    Private Sub PlayTicketPrompt(ByVal state As Object)
        Sound.PlaySound(Sound.VoiceName.PageLoad)
    End Sub

    Private Sub PlayErrorPrompt(ByVal state As Object)
        Sound.PlaySound(Sound.VoiceName.Error)
    End Sub

    Private Sub PlayGenderedErrorPrompt(ByVal state As Object)
        Sound.PlaySound(Sound.VoiceName.Error)
    End Sub

    ''' <summary>
    ''' A cell of the ticket panel tapped: its tag shows in the panel's box.
    ''' </summary>
    Private Sub bn(ByVal sender As Object, ByVal e As TouchEventArgs)
        bo(sender, Nothing)
    End Sub

    Private Sub bo(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        TicketNumberText = CStr(CType(sender, FrameworkElement).Tag)
        TicketNumberBox.Text = TicketNumberText
    End Sub

    ''' <summary>
    ''' The error panel's retry and again: the panel closes and the order is saved again.
    ''' </summary>
    Private Sub bp(ByVal sender As Object, ByVal e As TouchEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bq(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        MainCanvas.Children.Remove(OverlayCanvas)
        OverlayShown = False
        Dim retryThread As New Thread(AddressOf RetrySaveOrder)
        retryThread.Start(SaadatDarkhast)
    End Sub

    Private Sub br(ByVal sender As Object, ByVal e As TouchEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bs(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bt(ByVal sender As Object, ByVal e As TouchEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bu(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bv(ByVal sender As Object, ByVal e As TouchEventArgs)
        bq(sender, Nothing)
    End Sub

    Private Sub bw(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        bq(sender, Nothing)
    End Sub

#End Region

End Class
End Namespace
