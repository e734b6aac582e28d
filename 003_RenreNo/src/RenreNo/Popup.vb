Namespace RenreNo
    ''' <summary>
    ''' A control shown as a drop-down next to the control that opened it (a search box under a grid
    ''' column, a pick list under a text box); it closes when the user clicks elsewhere.
    ''' </summary>
    Public Class Popup
        Inherits ToolStripDropDown

        Public Enum ePlacement
            BottomLeft
        End Enum

        Private ReadOnly owner As Control
        Private ReadOnly offset As Integer

        Public Sub New(ByVal content As Control, ByVal owner As Control, ByVal placement As ePlacement, ByVal offset As Integer)
            Me.owner = owner
            Me.offset = offset
            AutoClose = True
            Padding = Padding.Empty
            Items.Add(New ToolStripControlHost(content) With {.AutoSize = False, .Size = content.Size, .Margin = Padding.Empty, .Padding = Padding.Empty})
        End Sub

        ''' <summary>Opens under the owner's bottom-left corner.</summary>
        Public Shadows Sub Show()
            MyBase.Show(owner, New Point(offset, owner.Height))
        End Sub
    End Class
End Namespace
