' Lets the user pick which pages a user may access, shown as a tree of pages grouped under fixed
' root nodes. On load it rebuilds the child nodes from the UserPermissions rows and pre-checks
' those whose ID appears in PageIDs. Saving gathers the checked child IDs and sends them with
' UserID to a stored procedure through GetDataTable. Callers must set UserID and PageIDs before
' showing the form; a successful save closes it with OK.
Namespace RenreNo
Public Class SelectPermission
    Public UserID As Integer
    Public PageIDs As String

    Private Sub SelectPermission_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim DTPermission As DataTable = GetDataTable("select * from UserPermissions", True, True, True, 30UI, False, True)
        ' Clears only the children, keeping the root nodes, which act as group keys matched
        ' against each row's PageTag.
        For RootNodesCount As Integer = 0 To TriStateTreeView1.Nodes.Count - 1
            TriStateTreeView1.Nodes(RootNodesCount).Nodes.Clear()
        Next
        For I As Integer = 0 To DTPermission.Rows.Count - 1
            For RootNodesCount As Integer = 0 To TriStateTreeView1.Nodes.Count - 1

                ' A row goes under the first root whose Tag equals its PageTag; a row that matches
                ' no root is not shown.
                If (TriStateTreeView1.Nodes(RootNodesCount).Tag = DTPermission.Rows(I)("PageTag")) Then
                    Dim newNode1 = New TreeNode(DTPermission.Rows(I)("PageText"))
                    newNode1.Tag = DTPermission.Rows(I)("PageID")
                    newNode1.Name = DTPermission.Rows(I)("PageText")
                    TriStateTreeView1.Nodes(RootNodesCount).Nodes.Add(newNode1)
                    Exit For
                End If
            Next
        Next
        ' When PageIDs is Nothing or empty, every child keeps its default unchecked state.
        If PageIDs IsNot Nothing Then
            If PageIDs <> "" Then
                Dim PageIDsArr As String() = PageIDs.Split(",")
                For Each N As TreeNode In TriStateTreeView1.Nodes
                    For Each N2 As TreeNode In N.Nodes
                        N2.Checked = False
                        For L As Integer = 0 To PageIDsArr.Length - 1
                            ' Empty entries, such as the one after a trailing comma, are skipped.
                            ' For example, "5,12" checks the children tagged 5 and 12.
                            If (N2.Tag IsNot DBNull.Value) AndAlso TypeOf (N2.Tag) Is Integer AndAlso (PageIDsArr(L) <> "") AndAlso N2.Tag = PageIDsArr(L) Then
                                N2.Checked = True
                            End If
                        Next
                    Next
                Next
            End If
        End If
    End Sub

    Private Sub SaveRollAccess_Click(sender As Object, e As EventArgs) Handles SaveRollAccess.Click
        Dim PageIDs As String = ""
        For Each N As TreeNode In TriStateTreeView1.Nodes
            For Each N2 As TreeNode In N.Nodes
                If N2.Checked = True Then
                    ' Each ID is followed by a comma, so checking 5 and 12 builds "5,12,".
                    PageIDs = PageIDs & N2.Tag & ","
                End If
            Next
        Next
        If PageIDs <> "" Then
            Dim PageIDsTrimEnd As String = PageIDs.TrimEnd(",")
        End If
        ' With nothing checked, null is passed instead of a quoted list.
        If GetDataTable("StoredProcedureExecute('P_InsertUserPermissions','@PageIDs," + If(PageIDs = "", "null", "'" & PageIDs & "'") + ",@UserID," & UserID, False, True, True, 30UI, False, True) Then
            MsgBox("تم الحفظ  ", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تم تعديل الصلاحيات للمستخدم.")
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Else
            MsgBox("لم يتم الحفظ :", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "الرجاء التأكد من المعلومات المحفوظة")
        End If
    End Sub
End Class
End Namespace
