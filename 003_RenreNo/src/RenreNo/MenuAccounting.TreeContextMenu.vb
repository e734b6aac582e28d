' Provides level-based collapsing and right-click menus for the form's coding and detail-account
' trees. Three radio buttons pick a tree depth: the tree is fully expanded, then recursively
' collapsed at that depth. A right-click builds a new ContextMenuStrip each time, looking up the
' node's Name in TreeviewItemAccount or TreeviewItemDetailAccount. The three Boolean fields and
' the entry's PartTotal or PartType decide which items appear, and each item carries the node Name
' in Tag for its Click handler. On close, the menu is queued for disposal.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    ''' <summary>
    ''' Right-click menus open only when ShowStockValuation or ShowStockBalance is True;
    ''' CanChangeBookLedgerClass additionally adds the ledger-change and reassign items.
    ''' </summary>
    Dim ShowStockValuation As Boolean
    Dim ShowStockBalance As Boolean
    Dim CanChangeBookLedgerClass As Boolean

#Region "CODING"
    ''' <summary>
    ''' Unchecking a button raises CheckedChanged too, so only the newly checked sender acts.
    ''' RBLedger1 collapses at level 3, RBParentLedger1 at 2 and RBParentParentLedger1 at 1; for
    ''' example, level 1 leaves roots and their direct children visible.
    ''' </summary>
    Private Sub RBParentLedger1_CheckedChanged(sender As RadioButton, e As EventArgs) Handles RBLedger1.CheckedChanged, RBParentLedger1.CheckedChanged, RBParentParentLedger1.CheckedChanged
        If sender.Checked Then
            If sender.Name = RBLedger1.Name Then
                TreeView_Coding.ExpandAll()
                ' Top-level nodes always have Level 0, so they take the Else branch and the
                ' recursive helper does the collapsing.
                For Each rootnode In TreeView_Coding.Nodes
                    If rootnode.Level = 3 Then
                        rootnode.Collapse()
                    Else
                        CollapseAllTreeNodesAtLevel(rootnode, 3)
                    End If
                Next
            ElseIf sender.Name = RBParentParentLedger1.Name Then
                TreeView_Coding.ExpandAll()
                For Each rootnode In TreeView_Coding.Nodes
                    If rootnode.Level = 1 Then
                        rootnode.Collapse()
                    Else
                        CollapseAllTreeNodesAtLevel(rootnode, 1)
                    End If
                Next
            ElseIf sender.Name = RBParentLedger1.Name Then
                TreeView_Coding.ExpandAll()
                For Each rootnode In TreeView_Coding.Nodes
                    If rootnode.Level = 2 Then
                        rootnode.Collapse()
                    Else
                        CollapseAllTreeNodesAtLevel(rootnode, 2)
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursion stops at the target level, so deeper nodes keep their expanded state but stay
    ''' hidden under a collapsed ancestor; ExpandAll beforehand makes every level above the target
    ''' open.
    ''' </summary>
    Private Sub CollapseAllTreeNodesAtLevel(parentNode As TreeNode, leveltocollapse As Integer)
        For Each rootnode As TreeNode In parentNode.Nodes
            Debug.Print(rootnode.Text)
            If rootnode.Level = leveltocollapse Then
                rootnode.Collapse()
            Else
                CollapseAllTreeNodesAtLevel(rootnode, leveltocollapse)
            End If
        Next
    End Sub

    Private Sub FactureNumberTxt_KeyDown(sender As TextBox, e As KeyEventArgs) Handles FactureNumberTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Nothing is passed as the EventArgs, so the click handler must not rely on its e
            ' argument.
            SearchFactureButt_Click(SearchFactureButt, Nothing)
        End If
    End Sub
#End Region

#Region "Treeview generic"
    Private Sub TreeviewGeneric_NodeMouseClick(sender As TreeView, e As TreeNodeMouseClickEventArgs) Handles TreeView_Coding.NodeMouseClick, TreeView_DetailAccount.NodeMouseClick
        If e.Button = MouseButtons.Right AndAlso (ShowStockValuation Or ShowStockBalance) Then
            'Right click
            If sender.Name = TreeView_Coding.Name AndAlso ShowStockValuation Then
                ' The node Name is the account key; a node with no matching entry gets no menu in
                ' the coding tree.
                Dim Jindex As Integer = TreeviewItemAccount.ToList.FindIndex(Function(jj) jj.Account = e.Node.Name)
                If Jindex = -1 Then Exit Sub
                Dim Rightmenu As New ContextMenuStrip
                Rightmenu.AutoClose = True
                ' A fresh strip is created on every right-click, so it is disposed after it closes
                ' to avoid piling up menus and their handlers.
                AddHandler Rightmenu.Closed, AddressOf DisposeRightMenu
                ' Sub accounts can only be added under entries with PartTotal below 3, e.g. 1 or
                ' 2.
                If TreeviewItemAccount(Jindex).PartTotal < 3 Then
                    Dim NewFY As ToolStripItem = Rightmenu.Items.Add("Add new sub account")
                    NewFY.Name = "Add"
                    NewFY.Tag = e.Node.Name
                    AddHandler NewFY.Click, AddressOf AddNewLineAccount
                End If
                Dim ChangeBalance As ToolStripItem = Rightmenu.Items.Add("Change current balance")
                ChangeBalance.Name = "ChangeBalance"
                ChangeBalance.Tag = e.Node.Name
                AddHandler ChangeBalance.Click, AddressOf ChangeCurrentBalance

                ' Ledger moves and reassignment need PartTotal above 1 and
                ' CanChangeBookLedgerClass.
                If TreeviewItemAccount(Jindex).PartTotal > 1 AndAlso CanChangeBookLedgerClass Then
                    Dim TransferGL As ToolStripItem = Rightmenu.Items.Add("Change general ledger number")
                    TransferGL.Name = "TransferGL"
                    TransferGL.Tag = e.Node.Name
                    AddHandler TransferGL.Click, AddressOf ChangeDetailGL

                    Dim ReassingDetailGL As ToolStripItem = Rightmenu.Items.Add("Reassign detail account")
                    ReassingDetailGL.Name = "ReassingDetailGL"
                    ReassingDetailGL.Tag = e.Node.Name
                    AddHandler ReassingDetailGL.Click, AddressOf ReaffectAccount
                End If

                Dim SepQ0 As Integer = Rightmenu.Items.Add(New ToolStripSeparator)
                Dim ModAmount As ToolStripItem = Rightmenu.Items.Add("Modify account amount")
                ModAmount.Name = "ModAmount"
                ModAmount.Tag = e.Node.Name
                ' Items.Add(String) on a ContextMenuStrip creates a ToolStripMenuItem, so the cast
                ' succeeds; the check mark mirrors ForceCalculation.
                CType(ModAmount, ToolStripMenuItem).Checked = TreeviewItemAccount(Jindex).ForceCalculation
                AddHandler ModAmount.Click, AddressOf ForceCalculation

                ' Hiding is offered only for entries with PartTotal above 1.
                If TreeviewItemAccount(Jindex).PartTotal > 1 Then
                    Dim H As ToolStripItem = Rightmenu.Items.Add("Hide account")
                    H.Name = "Hide"
                    H.Tag = e.Node.Name
                    CType(H, ToolStripMenuItem).Checked = TreeviewItemAccount(Jindex).IsHide
                    AddHandler H.Click, AddressOf MyHide
                End If

                ' e.Location is relative to the tree, so the menu appears at the clicked point.
                Rightmenu.Show(TreeView_Coding, e.Location)
            ElseIf sender.Name = TreeView_DetailAccount.Name Then
                ' Unlike the coding tree, a missing entry (Jindex = -1) still shows a menu.
                Dim Jindex As Integer = TreeviewItemDetailAccount.ToList.FindIndex(Function(jj) jj.Account = e.Node.Name)

                Dim Rightmenu As New ContextMenuStrip
                Rightmenu.AutoClose = True
                AddHandler Rightmenu.Closed, AddressOf DisposeRightMenu
                ' PartType 2 entries never get "Add"; nodes without an entry get it only when
                ' ShowStockBalance is True.
                If Not (Jindex > -1 AndAlso TreeviewItemDetailAccount(Jindex).PartType = 2) Then
                    If ShowStockBalance OrElse (Jindex > -1 AndAlso TreeviewItemDetailAccount(Jindex).PartTotal > 2) Then
                        Dim NewFY As ToolStripItem = Rightmenu.Items.Add("Add new sub account")
                        NewFY.Name = "Add"
                        NewFY.Tag = e.Node.Name
                        AddHandler NewFY.Click, AddressOf AddNewLineDetailAccount
                    End If
                End If

                ' The Jindex > -1 check guards the indexing at the checked-state line below;
                ' balance items appear only for PartTotal above 5.
                If ShowStockValuation AndAlso Jindex > -1 AndAlso TreeviewItemDetailAccount(Jindex).PartTotal > 5 Then
                    Dim NewFtt As ToolStripItem = Rightmenu.Items.Add("Change current balance")
                    NewFtt.Name = "ChangeBalance"
                    NewFtt.Tag = e.Node.Name
                    AddHandler NewFtt.Click, AddressOf ChangeAccountAmount
                    Dim NewFttZ As ToolStripItem
                    If CanChangeBookLedgerClass Then
                        Dim NewFttQ As ToolStripItem = Rightmenu.Items.Add("Change general ledger number")
                        NewFttQ.Name = "TransferGL"
                        NewFttQ.Tag = e.Node.Name
                        AddHandler NewFttQ.Click, AddressOf ChangeAccountLedgerParent
                        Rightmenu.Items.Add(New ToolStripSeparator)
                        Dim ReassingDetailGL As ToolStripItem = Rightmenu.Items.Add("Reassign detail account")
                        ReassingDetailGL.Name = "ReassingDetailGL"
                        ReassingDetailGL.Tag = e.Node.Name
                        AddHandler ReassingDetailGL.Click, AddressOf ReassignDetailAccount
                        Dim certainQq As Integer = Rightmenu.Items.Add(New ToolStripSeparator)
                    End If
                    ' The amount-override item is added whether or not CanChangeBookLedgerClass
                    ' added the ledger items above it.
                    NewFttZ = Rightmenu.Items.Add("Modify account amount")
                    NewFttZ.Name = "ModAmount"
                    NewFttZ.Tag = e.Node.Name
                    CType(NewFttZ, ToolStripMenuItem).Checked = TreeviewItemDetailAccount(Jindex).ForceCalculation
                    AddHandler NewFttZ.Click, AddressOf ForceCalculationDetail
                End If
                Rightmenu.Show(TreeView_DetailAccount, e.Location)
            End If
        End If
    End Sub

    Private Sub DisposeRightMenu(sender As Object, e As ToolStripDropDownClosedEventArgs)
        Dim menu As ContextMenuStrip = DirectCast(sender, ContextMenuStrip)
        ' Deferred so that any item Click handlers finish before the menu goes away.
        BeginInvoke(New MethodInvoker(AddressOf menu.Dispose))
    End Sub

#End Region
End Class
End Namespace
