' A ledger and detail-account picker dialog. Searchtxt_Click loads the grid, and CBParent narrows
' it to the children of one parent. Arrow keys move a highlight kept in RedID, and Enter or a
' click ends in DGVLedger_CellClick. That handler copies the chosen ID into LedgerID or
' DetailAccountID, keeps the row in ro and sets DialogResult. IDType picks between the Ledgers
' tables and the DetailAccounts tables, and ParentID, CategoryID, OnlyActive, Where and
' WhereParent are read by the queries, so callers set them before the form loads.
Imports CalraRel.S
Imports CalraRel.SM.SM
Imports SergeUtils.SD
Imports SergeUtils.S

Namespace RenreNo
Public Class SelectLedger
    ''' <summary>
    ''' Output fields: after a pick, exactly one of these two holds the chosen ID, chosen by IDType,
    ''' or 0 for a row with a null ID.
    ''' </summary>
    Public LedgerID As Integer
    Public DetailAccountID As Integer
    ''' <summary>
    ''' Appended right after existing conditions, so any text here must begin with a connective such
    ''' as " and".
    ''' </summary>
    Public Where As String = ""
    Public WhereParent As String = ""
    Public ro As DataRow
    Public IDType As Boolean
    Public ParentID As Boolean
    Public CategoryID As Integer = 3
    ''' <summary>
    ''' Index of the grid row highlighted by the keyboard; -1 means no row is highlighted.
    ''' </summary>
    Dim RedID As Integer = -1
    ''' <summary>
    ''' Set when Enter is pressed in the search box, so a later Enter with no highlight restarts the
    ''' highlight at row 0.
    ''' </summary>
    Dim IsEnter As Boolean
    Public OnlyActive As Boolean
    Private Sub SelectLedger_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview is set in Load, so these keys reach the form before the grid or the search
        ' box handles them.
        If e.KeyCode = Keys.Escape Then 'Exit
            Me.Close()
        ElseIf e.KeyCode = Keys.Up Then
            If RedID > -1 Then
                If DGVLedger.Rows.Count > RedID Then
                    DGVLedger.Rows(RedID).Selected = False
                End If
            End If
            ' Clears the old highlight first, then moves up only when a row exists above; at row 0
            ' the highlight stays put.
            If RedID > 0 AndAlso DGVLedger.Rows.Count > (RedID - 1) Then
                RedID -= 1
                DGVLedger.Rows(RedID).Selected = True
            End If
        ElseIf e.KeyCode = Keys.Down Then
            If RedID > -1 Then
                If DGVLedger.Rows.Count > RedID Then
                    DGVLedger.Rows(RedID).Selected = False
                End If
            End If
            ' Moves down only while a next row exists; with 3 rows and RedID 2, RedID + 1 = 3 is
            ' not below 3, so nothing changes.
            If RedID < DGVLedger.Rows.Count AndAlso DGVLedger.Rows.Count > (RedID + 1) Then
                RedID += 1
                DGVLedger.Rows(RedID).Selected = True
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            If RedID > -1 Then
                ' Enter on a highlighted row is routed through the click handler, so both paths
                ' choose a row the same way.
                Dim ex As New DataGridViewCellEventArgs(DGVLedger.Columns(SelectCol.Name).Index, RedID)
                DGVLedger_CellClick(DGVLedger, ex)
                Exit Sub
            Else
                If IsEnter Then
                    IsEnter = False
                    RedID = 0
                End If
            End If

        End If
    End Sub
    Private Sub DGVLedger_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVLedger.CellClick
        ' A RowIndex of -1 is the header row, which is ignored.
        If (e.RowIndex > -1) Then
            ' Both branches read LedgerIDCol, and a DBNull cell, such as the one in the
            ' placeholder row, gives 0.
            If IDType Then LedgerID = If(sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value Is DBNull.Value, 0, sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value) Else DetailAccountID = If(sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value Is DBNull.Value, 0, sender.Rows(e.RowIndex).Cells(LedgerIDCol.Name).Value)
            ro = CType(sender.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            ' Setting DialogResult closes a form shown with ShowDialog and returns OK to the
            ' caller.
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub
    Private Sub SearchLedgerID_GotFocus(sender As Object, e As EventArgs) Handles SearchLedgerIDTxt.GotFocus
        SetPersianInputLanguage()
    End Sub

    Private Sub SearchLedgerIDTxt_KeyDown(sender As TextBox, e As KeyEventArgs) Handles SearchLedgerIDTxt.KeyDown
        If e.KeyCode = Keys.Enter Then
            IsEnter = True
            Searchtxt_Click(SearchLedgerIDTxt, Nothing)
            ' Row 0 exists even for an empty result, because Searchtxt_Click always appends a
            ' placeholder row.
            DGVLedger.Rows(0).Selected = True
            RedID = 0
        End If
    End Sub
    Private Sub SearchLedgerIDButt_Click(sender As Button, e As EventArgs) Handles SearchLedgerIDButt.Click
        Searchtxt_Click(SearchLedgerIDTxt, Nothing)
    End Sub
    Public Sub Searchtxt_Click(sender As TextBox, e As EventArgs)
        Try
            Dim dt As DataTable
            ' Apostrophes are doubled so the text stays inside the N'...' literal.
            Dim searchText As String = If(sender.Text, "").Replace("'", "''")
            Dim searchID As Integer
            ' Numeric text such as "12" becomes an ID match. Other text, such as "abc", becomes
            ' NULL, which matches no ID, so only the Topic LIKE test can match.
            Dim searchIDText As String = If(Integer.TryParse(searchText, searchID), searchID.ToString(System.Globalization.CultureInfo.InvariantCulture), "NULL")
            If IDType Then
                Dim sw As String
                If sender.Text Is Nothing OrElse sender.Text <> "" Then
                    sw = " and (LedgerID=" + searchIDText + " OR Topic Like N'%" + searchText + "" + searchText + "%')"
                End If
                If (OnlyActive) Then
                    sw += " and " + "Deleted=0"
                End If
                dt = CType(R("select a.LedgerID,Ledgers.*, a.Topic as ParentTopic,Deleted,WithTaxCollect,SalePrice,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,3) as SalePriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,7) as AlertPriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,5) as SupplyPriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,1) as SellPriceLocker from Ledgers inner join Ledgers a on Ledgers.ParentID=a.LedgerID WHere Ledgers.CategoryID=" & CategoryID & sw & Where, True, True, True, 30UI, False, True), DataTable)
            Else
                If ParentID Then
                    ' Top-level ledgers are listed without using the search text.
                    dt = CType(R("select a.Topic as ParentTopic,Ledgers.* from Ledgers inner join Ledgers a on Ledgers.ParentID=a.LedgerID WHere Ledgers.ParentID is NULL", True, True, True, 30UI, False, True), DataTable)
                Else
                    Dim sw As String
                    sw = "(DetailAccountID=" + searchIDText + " OR Topic Like N'%" + searchText + "%')"
                    If (OnlyActive) Then
                        sw += " and " + "Deleted=0"
                    End If
                    ' The left join keeps detail accounts that have no matching ledger.
                    dt = CType(R("select a.Topic as ParentTopic,DetailAccountID,NULL AS SalePriceReal,*  from DetailAccounts a left join Ledgers on a.LedgerID=Ledgers.LedgerID WHere " + sw + Where, True, True, True, 30UI, False, True), DataTable)
                End If

            End If
            ' Appends a placeholder row with null IDs as the last grid row, so the user can pick
            ' "no selection".
            Dim dr As DataRow = dt.NewRow()
            dr("Topic") = "انتخاب نشده"
            dr("LedgerID") = DBNull.Value
            dr("ParentTopic") = DBNull.Value

            dt.Rows.Add(dr)
            DGVLedger.DataSource = dt
        Catch ex As Exception
            ExceptionHandle(ex, True)

        End Try
    End Sub

    Private Sub SelectLedger_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.KeyPreview = True
        ' The grid is loaded with the current search text before the parent list is built.
        Searchtxt_Click(SearchLedgerIDTxt, Nothing)

        Dim dtt As DataTable
        If IDType Then

            ' The parent list holds ledgers one category above the listed one; with the default
            ' CategoryID of 3, it lists category 2.
            dtt = CType(R("select Topic,LedgerID from Ledgers where CategoryID=" & (CategoryID - 1) & WhereParent, True, True, True, 30UI, False, True), DataTable)
        Else
            If ParentID Then
                ' In ParentID mode, the search box and parent filter are hidden and only the grid
                ' remains.
                SearchLedgerIDButt.Visible = False
                SearchLedgerIDTxt.Visible = False
                CBParent.Visible = False
                Label4.Visible = False
                DGVLedger.Columns(ParentTopicCol.Name).Visible = False
                dtt = CType(R("select a.Topic as ParentTopic,Ledgers.* from Ledgers inner join Ledgers a on Ledgers.ParentID=a.LedgerID WHere Ledgers.ParentID is NULL " + WhereParent, True, True, True, 30UI, False, True), DataTable)
            Else
                dtt = CType(R("select a.Topic as ParentTopic,Ledgers.* from Ledgers inner join Ledgers a on Ledgers.ParentID=a.LedgerID WHere Ledgers.ParentID is NULL " + WhereParent, True, True, True, 30UI, False, True), DataTable)
            End If
        End If

        CBParent.DataSource = dtt
        CBParent.DisplayMember = "Topic"
        CBParent.ValueMember = "ID"

        If (dtt.Rows.Count > 0) Then
            CBParent.SelectedValue = DBNull.Value
        End If
    End Sub

    Private Sub CBParent_SelectedIndexChanged(sender As ComboBox, e As EventArgs) Handles CBParent.SelectedIndexChanged
        ' Runs only when the selected value is an Integer; during binding, or when the value is
        ' DBNull, the grid is left as it is.
        If TypeOf (sender.SelectedValue) Is Integer Then
            Dim dtt As DataTable
            If IDType Then
                dtt = CType(R(CStr("select Topic,LedgerID from Ledgers where ParentID=" & sender.SelectedValue & Where), True, True, True, 30UI, False, True), DataTable)
            Else
                dtt = CType(R(CStr("select a.Topic as ParentTopic,Ledgers.*, a.Topic,DetailAccountID,a.LedgerID,ISNULL(a.SellPrice,NULL) as SellPrice,Deleted,WithTaxCollect,SalePrice,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,3) as SalePriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,7) as AlertPriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,5) as SupplyPriceLocker,dbo.fnGetSellPrice(a.SellPrice,a.Ledgerid,1) as SellPriceLocker from Ledgers inner join DetailAccounts a on Ledgers.LedgerID=a.LedgerID WHere Ledgers.ParentID=" & sender.SelectedValue & Where), True, True, True, 30UI, False, True), DataTable)
            End If
            ' This result has no placeholder row, unlike the search result.
            DGVLedger.DataSource = dtt
        End If
    End Sub

    Private Sub SearchLedgerIDTxt_TextChanged(sender As Object, e As EventArgs) Handles SearchLedgerIDTxt.TextChanged
        ' New text drops the keyboard highlight, because row indexes change with the new result.
        RedID = -1
        Searchtxt_Click(SearchLedgerIDTxt, Nothing)
    End Sub

End Class
End Namespace
