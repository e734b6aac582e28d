' Stand-in for Microsoft.VisualBasic.PowerPacks, which can't be had here: only the members the program
' calls (RectangleShape and ShapeContainer on Main and FirstPage). A ShapeContainer is a control that
' draws its shapes and hands its mouse events to the shape under the pointer.
Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Public Enum BackStyle
    Transparent = 0
    Opaque = 1
End Enum

Public MustInherit Class Shape
    Implements IDisposable

    Private _parent As ShapeContainer
    Public Property Name As String

    Public Event MouseDown As MouseEventHandler
    Public Event MouseMove As MouseEventHandler
    Public Event MouseUp As MouseEventHandler

    Public Property Parent As ShapeContainer
        Get
            Return _parent
        End Get
        Set(value As ShapeContainer)
            If _parent Is value Then Return
            If _parent IsNot Nothing Then _parent.Shapes.Remove(Me)
            _parent = value
            If value IsNot Nothing AndAlso Not value.Shapes.Contains(Me) Then value.Shapes.Add(Me)
        End Set
    End Property

    Public MustOverride Function HitTest(p As Point) As Boolean
    Protected Friend MustOverride Sub Paint(g As Graphics)

    Public Sub Refresh()
        If _parent IsNot Nothing Then _parent.Invalidate()
    End Sub

    Protected Friend Sub OnMouseDown(e As MouseEventArgs)
        RaiseEvent MouseDown(Me, e)
    End Sub
    Protected Friend Sub OnMouseMove(e As MouseEventArgs)
        RaiseEvent MouseMove(Me, e)
    End Sub
    Protected Friend Sub OnMouseUp(e As MouseEventArgs)
        RaiseEvent MouseUp(Me, e)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Parent = Nothing
    End Sub
End Class

Public Class RectangleShape
    Inherits Shape

    Public Property Location As Point
    Public Property Size As Size = New Size(75, 23)
    Public Property BackColor As Color = SystemColors.Control
    Public Property BackStyle As BackStyle = BackStyle.Transparent
    Public Property BorderColor As Color = SystemColors.WindowText
    Public Property BorderStyle As DashStyle = DashStyle.Solid
    Public Property FillGradientColor As Color = Color.LightGray
    Public Property BackgroundImage As Image

    Public Property Width As Integer
        Get
            Return Size.Width
        End Get
        Set(value As Integer)
            Size = New Size(value, Size.Height)
        End Set
    End Property

    Public Property Height As Integer
        Get
            Return Size.Height
        End Get
        Set(value As Integer)
            Size = New Size(Size.Width, value)
        End Set
    End Property

    Public ReadOnly Property Bounds As Rectangle
        Get
            Return New Rectangle(Location, Size)
        End Get
    End Property

    Public Overrides Function HitTest(p As Point) As Boolean
        Return Bounds.Contains(p)
    End Function

    Protected Friend Overrides Sub Paint(g As Graphics)
        If Width <= 0 OrElse Height <= 0 Then Return
        If BackStyle = BackStyle.Opaque Then
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, Bounds)
            End Using
        End If
        If BackgroundImage IsNot Nothing Then g.DrawImage(BackgroundImage, Bounds)
        ' A Custom dash style without a pattern draws no border.
        If BorderStyle <> DashStyle.Custom Then
            Using p As New Pen(BorderColor) With {.DashStyle = BorderStyle}
                g.DrawRectangle(p, Location.X, Location.Y, Width - 1, Height - 1)
            End Using
        End If
    End Sub
End Class

Public Class ShapeCollection
    Inherits Collection(Of Shape)

    Private ReadOnly _owner As ShapeContainer

    Friend Sub New(owner As ShapeContainer)
        _owner = owner
    End Sub

    Public Sub AddRange(shapes As Shape())
        For Each s As Shape In shapes
            Add(s)
        Next
    End Sub

    Protected Overrides Sub InsertItem(index As Integer, item As Shape)
        If Contains(item) Then Return
        MyBase.InsertItem(index, item)
        item.Parent = _owner
        _owner.Invalidate()
    End Sub

    Protected Overrides Sub RemoveItem(index As Integer)
        Dim item As Shape = Me(index)
        MyBase.RemoveItem(index)
        item.Parent = Nothing
        _owner.Invalidate()
    End Sub
End Class

Public Class ShapeContainer
    Inherits UserControl

    Public ReadOnly Property Shapes As ShapeCollection

    Public Sub New()
        Shapes = New ShapeCollection(Me)
        Dock = DockStyle.Fill
        DoubleBuffered = True
        BackColor = Color.Transparent
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each s As Shape In Shapes
            s.Paint(e.Graphics)
        Next
    End Sub

    Private Function ShapeAt(p As Point) As Shape
        For i As Integer = Shapes.Count - 1 To 0 Step -1
            If Shapes(i).HitTest(p) Then Return Shapes(i)
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        Dim s As Shape = ShapeAt(e.Location)
        If s IsNot Nothing Then s.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        Dim s As Shape = ShapeAt(e.Location)
        If s IsNot Nothing Then s.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        Dim s As Shape = ShapeAt(e.Location)
        If s IsNot Nothing Then s.OnMouseUp(e)
    End Sub
End Class
