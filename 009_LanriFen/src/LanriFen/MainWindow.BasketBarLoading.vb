Namespace LanriFen
Partial Public Class MainWindow
    Inherits System.Windows.Window

#Region "The basket bar's arrows (BasketArrow_Delete_ChangeNumber_Down)"

    ''' <summary>
    ''' How the basket bar lies (its lines side by side or one above the other), which of its
    ''' pickers a line opens (Pool_Type 2: the group's), and the discount its total is counted
    ''' with.
    ''' </summary>
    Private Enum ManagTyps
        LeftRight
        TopBottom
    End Enum

    Private NotInheritable Class ManageType
        Public Shared Type As ManagTyps = ManagTyps.LeftRight
        Public Shared Pool_Type As Integer
        Public Shared Store_Code As Short
    End Class

    ''' <summary>
    ''' The basket bar's layout: where its product buttons start, its centre and the step
    ''' between two of them, the ends its buttons reach now, the arrows' places.
    ''' </summary>
    Dim ProductStart As Integer
    Dim ProductCenter As Integer
    Dim ProductMiddle As Integer
    Dim Made_Right_Brush As Integer
    Dim Made_Left_Brush As Integer
    Dim Made_Other_Brush As Integer
    Dim Basket_button_Y_Cor As Integer
    Dim Start_X As Integer
    Dim BasketArrow_Delete_Y As Integer
    Dim Basket_Arrow_Selected As Image
    Dim LoadingHasharSHitService As Boolean

    ''' <summary>
    ''' The product buttons a basket line opens.
    ''' </summary>
    Dim Productbuttons_Canvas As New Canvas

    ''' <summary>
    ''' The steps the arrows queue on the window's thread while the bar changes.
    ''' </summary>
    Private NotInheritable Class DispatchHelper
        Public Delegate Sub LoadDelegate(ByVal _Step As Object)
        Public Enum LoadPart
            Cart
            Groups
            Scroll
        End Enum
        Public Enum LoadMode
            Arrow
            One
            Many
        End Enum
    End Class

    ''' <summary>
    ''' The wait is shown while a line's product buttons are made, and put away when they are.
    ''' </summary>
    Private Sub Loading_Begin(ByVal _Step As Object)
        If HintGrid IsNot Nothing Then HintGrid.Visibility = Visibility.Visible
    End Sub

    Private Sub Loading_End(ByVal _Step As Object)
        If HintGrid IsNot Nothing Then HintGrid.Visibility = Visibility.Hidden
    End Sub

    Private Sub Loading_End_Group(ByVal _Step As Object)
        Loading_End(_Step)
    End Sub

    ''' <summary>
    ''' The arrow up opens the basket (its lines shown), the scroll arrows move it.
    ''' </summary>
    Private Sub Loading_Cart_Amount_Load(ByVal _Step As Object)
        Basket_Canvas.Visibility = Visibility.Visible
    End Sub

    Private Sub Loading_Arrow_Load(ByVal _Step As Object)
        arrow_down.Visibility = Visibility.Visible
    End Sub

    Private Sub Scroll_Right_Load(ByVal _Step As Object)
        LeftArrowDegital.Visibility = Visibility.Visible
    End Sub

    Private Sub Scroll_Left_Load(ByVal _Step As Object)
        RightArrowDegital.Visibility = Visibility.Visible
    End Sub

    ''' <summary>
    ''' Places the product buttons of the line tapped (its Tag) at x, y of the bar.
    ''' </summary>
    Private Sub Productbuttons_Canvas_MouseDown1(ByVal _X As Double, ByVal _Y As Double, ByVal _Tag As String, ByVal _Price As Decimal, ByVal _Count As Decimal)
        Productbuttons_Canvas.Margin = New Thickness(_X, _Y, 0, 0)
        Productbuttons_Canvas.Tag = _Tag
    End Sub

    Private Sub GP_Action(ByVal _X As Double, ByVal _Y As Double, ByVal _Tag As String, ByVal _Price As Decimal)
        Productbuttons_Canvas_MouseDown1(_X, _Y, _Tag, _Price, 1)
    End Sub

    ''' <summary>
    ''' The basket's last line is gone: the bar closes (False) or opens again (True).
    ''' </summary>
    Private Sub Load_Edit_Cart(ByVal _Open As Boolean)
        Basket_Canvas.Visibility = If(_Open, Visibility.Visible, Visibility.Hidden)
    End Sub

#End Region

End Class
End Namespace
