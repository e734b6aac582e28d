' Loads the primary coding tables into shared Fncts arrays and keeps the detail number for each
' account type on the form. It also builds the two coding TreeViews from Fncts tree lists. Each
' tree builder clears its view, adds fixed root nodes keyed by number, and passes each entry to
' AddNodes, which looks up the parent by key anywhere in the tree. The form also routes its exit
' button and Ctrl shortcuts to the handlers of the selected tab.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

    Sub ReadPrimaryCoding()
        ' The same language text index is used as the query and, below, as the Number column name;
        ' a Nothing result returns early and leaves the previous array as it was.
        Dim dt As DataTable = Db.SQLExecuteForTable(Lng.GetLanguageTxt(1706), True, False, False, 30, False, True)
        If dt Is Nothing Then Return

        ' With zero rows the upper bound is -1, which gives an empty array.
        ReDim Fncts.PrimaryCoding(dt.Rows.Count - 1)
        For r1 As Integer = 0 To dt.Rows.Count - 1
            Dim r As DataRow = dt.Rows(r1)
            With Fncts.PrimaryCoding(r1)
                .Number = CInt(r(Lng.GetLanguageTxt(1706)))
                ' A null type column becomes 0 instead of failing.
                .TypeElement = If(r(Lng.GetLanguageTxt(15)) Is DBNull.Value, 0, r(Lng.GetLanguageTxt(15)))
                .Designation = r(Lng.GetLanguageTxt(13))
            End With
        Next
    End Sub

    Sub ReadPrimaryCodingDetail()
        Dim dt As DataTable = Db.SQLExecuteForTable(Lng.GetLanguageTxt(1707), True, False, False, 30, False, True)
        ' Returning here also skips the type lookups below, so the account-type fields keep their
        ' earlier values.
        If dt Is Nothing Then Return

        ReDim Fncts.PrimaryCodingDetail(dt.Rows.Count - 1)
        For r1 As Integer = 0 To dt.Rows.Count - 1
            Dim r As DataRow = dt.Rows(r1)
            With Fncts.PrimaryCodingDetail(r1)
                .Number = CInt(r(Lng.GetLanguageTxt(1706)))
                .TypeElement = If(r(Lng.GetLanguageTxt(1708)) IsNot DBNull.Value, r(Lng.GetLanguageTxt(1708)), 0)
                .Designation = r(Lng.GetLanguageTxt(13))
            End With
        Next

        ' Each field takes the Number of the first detail row whose type is 10 to 17, and
        ' these lookups see only the rows just loaded.
        Me.Cashes = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 10).Number
        Me.BankAccounts = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 11).Number
        Me.Companies = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 12).Number
        Me.Customers = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 13).Number
        Me.Staff = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 14).Number
        Me.CostCenter = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 15).Number
        Me.Stuffs = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 16).Number
        Me.Warehouses = Fncts.PrimaryCodingDetail.ToList.Find(Function(r) r.TypeElement = 17).Number
    End Sub

#Region "Treeview"

    Sub Treeview1Databinding()
        Try
            Dim list_part_actions As New List(Of TreeNode)
            TreeView_Coding.Nodes.Clear()
            ' Root keys 10, 20 and 30 match Level * 10 below, so a level 2 entry with ParentNumber
            ' 0 is placed under root "20".
            list_part_actions.Add(TreeView_Coding.Nodes.Add(10, Lng.GetLanguageTxt(1734)))
            list_part_actions.Add(TreeView_Coding.Nodes.Add(20, Lng.GetLanguageTxt(1735)))
            list_part_actions.Add(TreeView_Coding.Nodes.Add(30, Lng.GetLanguageTxt(1736)))

            ' Entries are attached in list order, so a parent must come before its children or
            ' AddNodes finds no node for them.
            For Each lev As Fncts.TreeOrg In Fncts.TreeCodingList
                AddNodes(TreeView_Coding, lev.ParentNumber, lev.Designation, lev.Number, lev.Level * 10, 0)
            Next

        Catch ex As Exception
            ErrMsg(ex, True)
        End Try
    End Sub

    Sub Treeview2Databinding()
        Try
            Dim list_part_actions As New List(Of TreeNode)
            TreeView_DetailAccount.Nodes.Clear()
            list_part_actions.Add(TreeView_DetailAccount.Nodes.Add(10, Lng.GetLanguageTxt(1744)))

            For Each lev As Fncts.TreeOrgCodingDetail In Fncts.TreeCodingDetailList
                ' Every entry uses the single root key 10 as its fallback, and DetailCodingPart
                ' supplies the code-count suffix.
                AddNodes(TreeView_DetailAccount, lev.ParentNumber, lev.Designation, lev.Number, 10, lev.DetailCodingPart)
            Next

        Catch ex As Exception
            ErrMsg(ex, True)
        End Try
    End Sub

    Private Sub AddNodes(treeview As TreeView, parentNumber As Integer, Designation As String, number As Integer, level As Integer, detailCodingPart As Integer)
        Dim p As New List(Of TreeNode)

        If parentNumber = 0 Then
            ' Find searches the whole tree by key and may return several nodes; only the first is
            ' used.
            p.AddRange(treeview.Nodes.Find(level, True))
        Else
            p.AddRange(treeview.Nodes.Find(parentNumber, True))
        End If

        Try
            ' The suffix appears only for parent numbers below 4 with a positive part count; for
            ' example, number 51 with parent 2 and part 3 shows "51 | name | 3 Codes".
            If parentNumber < 4 And detailCodingPart > 0 Then
                ' The key is the number as text, so later entries can name this node as their
                ' parent; the number is also passed as the image index.
                p(0).Nodes.Add(number.ToString, number & " | " & Designation & " | " & detailCodingPart & " Codes", number)
            Else
                p(0).Nodes.Add(number.ToString, number & " | " & Designation, number)
            End If
        Catch ex As Exception
            ' A missing parent leaves p empty, so p(0) throws; the message names both the parent
            ' and the child number.
            MsgBox(Lng.GetLanguageTxt(1751) & " " & parentNumber & " " & Lng.GetLanguageTxt(1745) & " " & number & " |  " & ex.Message)
            ErrMsg(ex, True)
        End Try
    End Sub

#End Region

    Private Sub Exit_But_Click(sender As Object, e As EventArgs) Handles Exit_But.Click
        ' The flag decides which navigator form the exit returns to.
        If _Compte_Classe_0 Then
            Accounting.Navigator.Current.OpenForm(Accounting.Navigator.Accueil)
        Else
            Accounting.Navigator.Current.OpenForm(Accounting.Navigator.EcranPrincipal)
        End If
    End Sub
#Region "Raccourcis clavier"
    Private Sub MenuPayroll_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.N AndAlso TabControl1.SelectedTab.Name = Tab_Doc.Name Then
            ' Ctrl+N works only on the document tab.
            AddDocsButt_Doc_Click(AddDocsButt_Doc, Nothing)

        ElseIf e.Control AndAlso e.KeyCode = Keys.P Then
            ' Ctrl+P and Ctrl+X reuse the document handlers for the treasury tab, passing the
            ' treasury button as sender; on other tabs these keys do nothing.
            If TabControl1.SelectedTab.Name = Tab_Doc.Name Then
                PrintButt_Doc_Click(PrintButt_Doc, Nothing)
            ElseIf TabControl1.SelectedTab.Name = Tab_Treasury.Name Then
                PrintButt_Doc_Click(Butt_Print_Treasury, Nothing)
            End If


        ElseIf e.Control AndAlso e.KeyCode = Keys.X Then
            If TabControl1.SelectedTab.Name = Tab_Doc.Name Then
                Butt_ExportExcell_Doc_Click(Butt_ExportExcell_Doc, Nothing)
            ElseIf TabControl1.SelectedTab.Name = Tab_Treasury.Name Then
                Butt_ExportExcell_Doc_Click(Butt_ExportExcell_Treasury, Nothing)
            End If
        End If
    End Sub
#End Region
End Class
End Namespace
