Namespace RenreNo
Partial Class TouchView
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Dim OrdersTable As New DataTable
    Public DGVOrdersIndex As String = ""
    Public ActiveCol As Color = Color.FromArgb(50, 50, 50, 50)
    Private HighlightColors() As Color = {Color.FromArgb(70, 255, 0, 0), _
                                               Color.FromArgb(70, 0, 255, 0),
                                               Color.FromArgb(120, 0, 0, 255)}
    Private LayoutWidth As Integer = 245
    Private LayoutHeight As Integer = 398
    Private PressStatus As PressStatuse = PressStatuse.GoodID
    Private ColumnCount As Integer = 3
    Private ButtonToolTip As ToolTip = New ToolTip
    Public Selected_Order_Type(3) As Boolean
    Private CategoryColors() As Color = {Color.FromArgb(255, 98, 52, 155),
                                                            Color.FromArgb(255, 52, 125, 155),
                                                            Color.FromArgb(255, 52, 155, 154),
                                                            Color.FromArgb(255, 101, 155, 52),
                                                            Color.FromArgb(255, 155, 149, 52),
                                                            Color.FromArgb(255, 155, 103, 52),
                                                            Color.FromArgb(255, 155, 52, 72),
                                                            Color.FromArgb(255, 155, 52, 130),
                                                            Color.FromArgb(255, 182, 182, 182),
                                                            Color.FromArgb(255, 133, 133, 170),
                                                            Color.FromArgb(255, 202, 185, 156),
                                                            Color.FromArgb(255, 188, 156, 202),
                                                            Color.FromArgb(255, 133, 131, 168)
                                                           }
    Private ServerAddress As String = MainServerIP
End Class
End Namespace
