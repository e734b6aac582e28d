Namespace RenreNo
    ''' <summary>
    ''' A tree of check boxes (SelectPermission, MainSetting's rights): ticking a node ticks the nodes
    ''' under it, and a parent shows ticked while any node under it is.
    ''' </summary>
    Public Class TriStateTreeView
        Inherits TreeView

        Public Enum TriStateStyles
            Standard
            Installer
        End Enum

        Private _busy As Boolean
        Public Property TriStateStyleProperty As TriStateStyles

        Public Sub New()
            CheckBoxes = True
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
            If _busy Then Return
            _busy = True
            For Each child As TreeNode In e.Node.Nodes
                child.Checked = e.Node.Checked
            Next
            Dim parent As TreeNode = e.Node.Parent
            While parent IsNot Nothing
                parent.Checked = parent.Nodes.Cast(Of TreeNode)().Any(Function(n) n.Checked)
                parent = parent.Parent
            End While
            _busy = False
        End Sub
    End Class
End Namespace
