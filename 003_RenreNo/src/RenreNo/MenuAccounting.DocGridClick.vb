' Handles clicks on the document grid of the accounting menu form. A header click rebinds the grid
' to a DataView of its data. A click in the edit column opens the document in a borderless form
' hosted in its own tab, then restores the grid's scroll position. A click in the verify column
' confirms with the user, runs a query for that document and refreshes the search before reporting
' the result. A separate handler clears a treasury row's account ID when its status cell is
' edited.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the grid's first visible row index from before a document tab is opened, so the scroll
    ''' can be restored once the tab and refresh steps finish.
    ''' </summary>
    Private lastScrollPosition As Integer

    Private Sub DGVDoc_CellClick(ByVal dgv As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVDoc_Doc.CellClick
        Dim dataSource As DataTable
        Dim theData As DataView
        ' A row index of -1 means a column header was clicked; a grid with at most one row is left
        ' as it is.
        If e.RowIndex = -1 Then
            If Not dgv.Rows.Count > 1 Then Return
            If TypeOf dgv.DataSource Is DataTable Then
                dataSource = CType(dgv.DataSource, DataTable)
                theData = dataSource.DefaultView
            ElseIf TypeOf dgv.DataSource Is DataView Then
                theData = CType(dgv.DataSource, DataView)
            End If
            dgv.DataSource = theData
        Else
            If e.ColumnIndex > -1 Then 'Edit
                If dgv.Columns(e.ColumnIndex).Name = EditCol_Doc_Doc.Name Then
                    ' Saved before the tab is added and Butt_Click runs, so the restore step below
                    ' can put the grid back where the user was.
                    lastScrollPosition = dgv.FirstDisplayedScrollingRowIndex
                    Dim editfrm As New AddDocs
                    editfrm.theDocument.RegDate = dgv.Rows(e.RowIndex).Cells(RegDateCol_Doc.Name).Value
                    editfrm.theDocument.Number = dgv.Rows(e.RowIndex).Cells(DocumentNumberCol_Doc.Name).Value
                    editfrm.theDocument.ReffrenceNumber = dgv.Rows(e.RowIndex).Cells(ReffNumberCol_Doc.Name).Value
                    editfrm.theDocument.ID = dgv.Rows(e.RowIndex).Cells(IDCol_Doc.Name).Value
                    ' A form must not be top-level to be added as a child control of the TabPage
                    ' below; WinForms rejects a top-level form there.
                    editfrm.TopLevel = False
                    editfrm.TopMost = True
                    editfrm.Location = New Point(0, 50)
                    editfrm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                    ' When the edit column's header text matches this fixed caption, the document
                    ' form opens with editing disabled.
                    If dgv.Name = DGVDoc_Doc.Name AndAlso EditCol_Doc_Doc.HeaderText = "مشاهده" Then editfrm.Disable_Edit = True
                    editfrm.Show()
                    Dim newpage As TabPage = New TabPage
                    newpage.Text = "مشاهده سند " & editfrm.theDocument.Number
                    newpage.Name = "مشاهده سند " & editfrm.theDocument.Number
                    editfrm.Parent_Tab = newpage
                    ' Tab names are built from the document number, so a second click on the same
                    ' document finds the open tab, selects it and disposes the form just created.
                    If TabControl_Docs.TabPages.IndexOfKey(newpage.Name) > -1 Then
                        Dim theres As MsgBoxResult = MsgBox("تب مربوطه باز است.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, msg_Er)
                        TabControl_Docs.SelectedIndex = TabControl_Docs.TabPages.IndexOfKey(newpage.Name)
                        editfrm.Dispose()
                    Else
                        newpage.Controls.Add(editfrm)
                        TabControl_Docs.TabPages.Add(newpage)
                        editfrm.Dock = DockStyle.Fill
                        editfrm.Width = newpage.Width
                        Butt_Click(Butt_Doc, Nothing)
                        TabControl_Docs.SelectedTab = newpage
                    End If

                    ' The scroll is restored only if the saved index still fits the grid. For
                    ' example, 40 saved with 35 rows left skips the restore.
                    If lastScrollPosition > -1 AndAlso dgv.Rows.Count > lastScrollPosition Then
                        dgv.Rows(0).Cells(DocumentNumberCol_Doc.Name).Selected = False
                        dgv.FirstDisplayedScrollingRowIndex = lastScrollPosition
                        ' If the clicked row no longer exists, the last row is selected instead.
                        ' For example, row 12 clicked with 10 rows left selects row 9.
                        If e.RowIndex < dgv.Rows.Count Then
                            dgv.Rows(e.RowIndex).Selected = True
                        Else
                            dgv.Rows(dgv.Rows.Count - 1).Selected = True
                        End If
                    End If
                ElseIf dgv.Columns(e.ColumnIndex).Name = VerifyCol_Doc.Name Then
                    Dim YNMsg As MsgBoxResult = MsgBox("آیا مایل به تایید این سند هستید ؟ " & vbNewLine & "بعد از تایید در صورت نیاز به اصلاح ، با ابطال سند، امکان اصلاح سند وجود خواهد داشت.", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, msg_Cap)
                    If YNMsg = MsgBoxResult.Yes Then
                        Dim VerifyDT As DataTable
                        ' Draft rows run the document query as is. Other rows put the
                        ' Users_Packages and Users_Acceses text in front of it. Both forms are
                        ' limited to this document ID and to Verified = 0.
                        If DGVDoc_Doc.Rows(e.RowIndex).Cells(Col_Draft.Name).Value IsNot DBNull.Value AndAlso DGVDoc_Doc.Rows(e.RowIndex).Cells(Col_Draft.Name).Value Then
                            VerifyDT = DBRunCMD(sqlSanad & " and sd.DocumentID = " & (DGVDoc_Doc.Rows(e.RowIndex).Cells(IDCol_Doc.Name).Value.ToString() & " and d.Verified = 0"), True, True, True, 30, False, True)
                        Else
                            VerifyDT = DBRunCMD((Users_Packages & Users_Acceses) & " " & sqlSanad & " and sd.DocumentID = " & (DGVDoc_Doc.Rows(e.RowIndex).Cells(IDCol_Doc.Name).Value.ToString() & " and d.Verified = 0"), True, True, True, 30, False, True)
                        End If

                        ' The search is rerun before the result is checked, so the grid shows the
                        ' document's new state whatever message follows.
                        SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
                        ' No rows is reported as a general failure. A 0 in the first cell asks the
                        ' user to set a value in settings first. Any other value is reported as
                        ' success.
                        If VerifyDT.Rows.Count = 0 Then
                            MsgBox("خطا در تایید اسناد ردیف مربوطه، با پشتیبانی فنی تماس حاصل فرمایید", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, msg_Er)
                        ElseIf VerifyDT.Rows(0)(0) = 0 Then
                            Dim theres As MsgBoxResult = MsgBox("خطا در تایید سند : لطفا ابتدا مرکز هزینه یا درآمد سپرده را در بخش تنظیمات تعیین نمایید.", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, msg_Er)
                        Else
                            Dim theres As MsgBoxResult = MsgBox("سند مربوطه تایید شد و همچنین عملیات دفتر کل شروع شده است.", MsgBoxStyle.Information + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, msg_Er)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs only on the status column, and only while the account column is visible.
    ''' </summary>
    Private Sub dgv_Treasury_CellEndEdit(ByVal dgv As System.Windows.Forms.DataGridView, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        If e.RowIndex > -1 Then
            If dgv.Columns(e.ColumnIndex).Name = TreasuryStatusIDCol.Name AndAlso dgv.Columns(AccountIDCol.Name).Visible Then
                ' In receivable mode, a status that is empty or not 2 clears the row's account ID.
                ' For example, status 1 clears it and status 2 keeps it.
                If RBRecievable.Checked AndAlso (IsDBNull(DGV_Treasury.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value) OrElse DGV_Treasury.Rows(e.RowIndex).Cells(TreasuryStatusIDCol.Name).Value <> 2) Then
                    DGV_Treasury.Rows(e.RowIndex).Cells(AccountIDCol.Name).Value = DBNull.Value
                End If
            End If
        End If
    End Sub
End Class
End Namespace
