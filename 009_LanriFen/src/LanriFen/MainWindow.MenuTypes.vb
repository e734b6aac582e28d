Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The menu bar's arrows and work time (AdjustMenuNavArrows, SetWorkTimeLabel)"

    ''' <summary>
    ''' The user at the kiosk: their id (a guest's is PublicValues.UsersDictemp.Guest) and
    ''' language; the menus they may open, by number; how long they have worked, in seconds; the
    ''' payment they chose, in both languages; the Persian text's size factor.
    ''' </summary>
    Private NotInheritable Class LoginInfo
        Public Class UserInfo
            Public Guid As Guid
            Public pref_Lang As PublicValues.langs
        End Class

        Public Shared cur_User As New UserInfo
        Public Shared dic_Menu As New Dictionary(Of Integer, List(Of String))
        Public Shared sec_WorkTimeTot As Integer
        Public Shared str_SelPayType_Fa As String = ""
        Public Shared str_SelPayType_En As String = ""
        Public Shared r_Width_Fa As Double = 1
    End Class

    Private NotInheritable Class PublicValues
        Public Enum langs
            Fa
            En
        End Enum

        Public NotInheritable Class UsersDictemp
            Public Shared ReadOnly Guest As Guid = Guid.Empty
        End Class

        Public Const SecsInMin As Integer = 60
    End Class

    ''' <summary>
    ''' The menu bar's log source and the work time's format (minutes).
    ''' </summary>
    Private NotInheritable Class MainWindowLng
        Public Const CtlAdjust As String = "AdjustMenuNavArrows"
        Public Const en_TimeFormat As String = "0.0"
    End Class

#End Region

#Region "The categories' menu list (ShiftMenu, InsertMenuPosition, InsertMenuFastFood)"

    ''' <summary>
    ''' How the menu list is ordered (the general food menu two a row, or the fast food one) and
    ''' whether it reads right to left (1).
    ''' </summary>
    Private Enum CommandMode
        GeneralFood
        FastFood
    End Enum

    Private NotInheritable Class ClientSetting
        Public Shared CommandMode As CommandMode = CommandMode.GeneralFood
        Public Shared RightToLeftEnabled As Integer
    End Class

    ''' <summary>
    ''' The menu list's pictures (its folder, the selected item's mark), beside the program.
    ''' </summary>
    Private NotInheritable Class ImageFolder
        Public Const c_Menu As String = "images\Menu\"
        Public Const c_select As String = "images\Menu\select.png"
    End Class

    Private NotInheritable Class UiHelper
        Public Delegate Sub PanelDelegate(ByVal _State As Object)
        Public Enum FoodPanel
            Hidden
            Visible
        End Enum
        Public Enum MenuPanel
            Hidden
            Visible
        End Enum
    End Class

    ''' <summary>
    ''' The fast food menu puts the goods' cards away and shows the menu list.
    ''' </summary>
    Private Sub SetFoodPanel(ByVal _State As Object)
        For Each card As Canvas In MainCanvas.Children.OfType(Of Canvas)()
            If card.Name = "UCGood" Then card.Visibility = If(_State = UiHelper.FoodPanel.Visible, Visibility.Visible, Visibility.Hidden)
        Next
    End Sub

    Private Sub SetMenuPanel(ByVal _State As Object)
        MenuFoodList.Visibility = If(_State = UiHelper.MenuPanel.Visible, Visibility.Visible, Visibility.Hidden)
    End Sub

    ''' <summary>
    ''' Where the menu list's next item goes (X down, Y across): the main menu two a row, a
    ''' submenu one a row.
    ''' </summary>
    Private Function GetNextPositionMain(ByVal _Count As Decimal) As Point
        Return New Point(Math.Floor(_Count / 2) * 61 * ScreenScale.HeightRatio, (_Count Mod 2) * 61 * ScreenScale.WidthRatio)
    End Function

    Private Function GetNextPositionSub(ByVal _Count As Decimal) As Point
        Return New Point(_Count * 61 * ScreenScale.HeightRatio, 0)
    End Function

    ''' <summary>
    ''' A menu item tapped (its Tag: the category; a fast food cell's Tag ends with it) opens
    ''' that category's goods.
    ''' </summary>
    Private Sub Menu_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_Touch(ByVal sender As Object, ByVal e As TouchEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Sub_Menu_Mouse(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Sub_Menu_Touch(ByVal sender As Object, ByVal e As TouchEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_SelectFood_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_SelectFood_Touch(ByVal sender As Object, ByVal e As TouchEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_SelectSubFood_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_SelectSubFood_Touch(ByVal sender As Object, ByVal e As TouchEventArgs)
        GoodType_Down(CType(sender, Image), e)
    End Sub

    Private Sub Menu_FastFood_MouseDown(ByVal sender As Object, ByVal e As MouseButtonEventArgs)
        Dim cell As FrameworkElement = CType(sender, FrameworkElement)
        GoodType_Down(New Image With {.Tag = CStr(cell.Tag).Split(","c).Last()}, e)
    End Sub

    Private Sub Menu_FastFood_Touch(ByVal sender As Object, ByVal e As TouchEventArgs)
        Menu_FastFood_MouseDown(sender, Nothing)
    End Sub

#End Region

End Class
End Namespace
