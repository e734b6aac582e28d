' Builds the main menu's scroll arrows and the work-time label from values held in LoginInfo.
' AdjustMenuNavArrows compares the button count of the menu chosen by the next or previous arrow's
' Tag against page thresholds taken from startRange and BtnToShowCount, then shows or hides the
' arrow images and their hover images in pairs. SetWorkTimeLabel rebuilds the label as two runs.
' Both methods log failures and do not rethrow them.
Imports LanriFen.MainWindow

Imports System.Windows.Controls.Primitives
Imports OnBarcode.Barcode.ASPNET

Namespace LanriFen

Partial Public Class MainWindow
    Inherits Window

    Private scroll_menu_btn_left As Image
    Private scroll_menu_btn_right As Image
    Private scroll_menu_right_hover As Image
    Private scroll_menu_left_hover As Image
    Private scroll_menu_prev As Image
    Private scroll_menu_next As Image
    Private lbl_workTime As TextBlock
    ''' <summary>
    ''' startRange and BtnToShowCount must be set before AdjustMenuNavArrows runs, because their
    ''' product is the button count that the current page covers.
    ''' </summary>
    Private startRange As Integer
    Private BtnToShowCount As Integer

#Region "Menu Principal"


    Private Sub AdjustMenuNavArrows(ByVal isMenuChanged As Boolean)
        'this sub change menuLbl and also hidden or show nav arrows
        Try
            Dim nextMenuBtnCount As Integer
            ' The next arrow's Tag takes priority as the menu key, and the previous arrow's Tag is
            ' used only while the next arrow is not visible.
            If scroll_menu_next.Visibility = Windows.Visibility.Visible Then
nextMenuBtnCount = LoginInfo.dic_Menu(CInt(scroll_menu_next.Tag)).Count
            Else
nextMenuBtnCount = LoginInfo.dic_Menu(CInt(scroll_menu_prev.Tag)).Count
            End If
            Dim nextNavBtnVisibility As Visibility
            ' For example, with BtnToShowCount 6, startRange 2 and 10 buttons, 10 > 12 fails, so
            ' the arrows show only when the menu changed, the user is not Guest and 10 > 6.
            nextNavBtnVisibility = If(
(nextMenuBtnCount > (Me.startRange - 1) * Me.BtnToShowCount And
isMenuChanged And
Not (LoginInfo.cur_User.Guid = PublicValues.UsersDictemp.Guest)) Or
(nextMenuBtnCount > Me.startRange * Me.BtnToShowCount), Visibility.Visible, Visibility.Hidden)
            ' At the first page, stepping within the same menu keeps the left arrow hidden.
            If scroll_menu_btn_left.Visibility = Windows.Visibility.Hidden And
    scroll_menu_btn_right.Visibility = Windows.Visibility.Visible And
    nextNavBtnVisibility = Visibility.Visible And
Not (isMenuChanged) Then
                scroll_menu_btn_left.Visibility = Visibility.Hidden
                scroll_menu_btn_right.Visibility = nextNavBtnVisibility
                scroll_menu_left_hover.Visibility = Visibility.Hidden
                scroll_menu_right_hover.Visibility = nextNavBtnVisibility
Else
                ' The left arrow becomes visible only if it was already shown or the menu just
                ' changed.
                If (scroll_menu_btn_left.Visibility = Visibility.Visible Or isMenuChanged) And
    scroll_menu_btn_right.Visibility = Windows.Visibility.Visible And
    nextNavBtnVisibility = Visibility.Visible Then
                    scroll_menu_btn_left.Visibility = nextNavBtnVisibility
                    scroll_menu_btn_right.Visibility = nextNavBtnVisibility
                    scroll_menu_left_hover.Visibility = nextNavBtnVisibility
                    scroll_menu_right_hover.Visibility = nextNavBtnVisibility
Else
                    ' Any other case hides the right arrow and gives the left arrow the computed
                    ' visibility.
                    scroll_menu_btn_left.Visibility = nextNavBtnVisibility
                    scroll_menu_btn_right.Visibility = Visibility.Hidden
                    scroll_menu_left_hover.Visibility = nextNavBtnVisibility
                    scroll_menu_right_hover.Visibility = Visibility.Hidden
                End If
            End If
        Catch ex As Exception
            ' Errors are tagged and logged, so the arrows keep whatever state they had already
            ' reached.
            ex.Source = MainWindowLng.CtlAdjust
            KioskModule.LogError(ex, False)
        End Try
    End Sub

    Private Sub SetWorkTimeLabel(ByVal disPrice As Decimal)
        Try
            ' Clearing the label first stops the runs from piling up on repeated calls.
            lbl_workTime.Inlines.Clear()
            Dim RunEn As New Run With {
                .Text = (LoginInfo.sec_WorkTimeTot / PublicValues.SecsInMin).ToString(
            MainWindowLng.en_TimeFormat)
            }
            Dim RunFa As New Run
            ' A non-English user gets 29-point runs scaled by r_Width_Fa, while English uses 21.17
            ' for the pay-type text and 29.1 for the time.
            If LoginInfo.cur_User.pref_Lang <> publicValues.langs.En Then
RunFa.Text = LoginInfo.str_SelPayType_Fa
                RunFa.FontSize = 29 * LoginInfo.r_Width_Fa
                RunEn.FontSize = 29 * LoginInfo.r_Width_Fa
            Else
                RunFa.Text = LoginInfo.str_SelPayType_En
                RunFa.FontSize = 21.17 * LoginInfo.r_Width_Fa
                RunEn.FontSize = 29.1 * LoginInfo.r_Width_Fa


            End If
            lbl_workTime.Inlines.Add(RunEn)
            lbl_workTime.Inlines.Add(RunFa)
        Catch ex As Exception
            ex.Source = MainWindowLng.CtlAdjust
            KioskModule.LogError(ex, False)
        End Try
    End Sub


#End Region


End Class
End Namespace
