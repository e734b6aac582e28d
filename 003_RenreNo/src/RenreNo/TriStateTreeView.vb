Namespace RenreNo
    ''' <summary>
<<<<<<< HEAD
    ''' A tree of check boxes (SelectPermission, MainSetting's rights): ticking a node ticks the nodes
    ''' under it, and a parent shows ticked while any node under it is.
=======
    ''' A tree of check boxes (the access rights of a role): checking a node checks or clears all
    ''' the nodes under it.
>>>>>>> c3c550e (003_RenreNo customers: MenuCustomers with its layout, AddCustomer, AddCurier, AddKiosk, AddTablet, AddBoneCodes in the build; their missing members written from their callers (forms of the order screen reached by name), events joined, GeneralMethods in; customers, couriers, companies in the schema; tests of the customer list, the phone search and the couriers)
    ''' </summary>
    Public Class TriStateTreeView
        Inherits TreeView

<<<<<<< HEAD
        Public Enum TriStateStyles
            Standard
            Installer
        End Enum

        Private _busy As Boolean
        Public Property TriStateStyleProperty As TriStateStyles

=======
>>>>>>> c3c550e (003_RenreNo customers: MenuCustomers with its layout, AddCustomer, AddCurier, AddKiosk, AddTablet, AddBoneCodes in the build; their missing members written from their callers (forms of the order screen reached by name), events joined, GeneralMethods in; customers, couriers, companies in the schema; tests of the customer list, the phone search and the couriers)
        Public Sub New()
            CheckBoxes = True
        End Sub

        Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
            MyBase.OnAfterCheck(e)
<<<<<<< HEAD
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
=======
            If e.Action = TreeViewAction.Unknown Then Return
            For Each child As TreeNode In e.Node.Nodes
                SetChecked(child, e.Node.Checked)
            Next
        End Sub

        Private Shared Sub SetChecked(node As TreeNode, value As Boolean)
            node.Checked = value
            For Each child As TreeNode In node.Nodes
                SetChecked(child, value)
            Next
>>>>>>> c3c550e (003_RenreNo customers: MenuCustomers with its layout, AddCustomer, AddCurier, AddKiosk, AddTablet, AddBoneCodes in the build; their missing members written from their callers (forms of the order screen reached by name), events joined, GeneralMethods in; customers, couriers, companies in the schema; tests of the customer list, the phone search and the couriers)
        End Sub
    End Class
End Namespace
