' Handles the documents tab of the accounting menu: tree and combo searches over codings and
' detail accounts, resetting and numbering the document filters, opening new document forms in
' tabs, and printing grids. Search entry points take an EventArgs of Nothing to mean an internal
' call rather than a click, which is how a combo selection reaches the detail-account search.
' Selections in the coding and detail-account trees are marked by recoloring nodes. The previously
' selected node is reset before another is chosen. Printing goes through one handler that picks
' the grid by the name of the button that raised it.
Imports RenreNo.Mod_Public.Print_Settings
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.ServiceModel.Syndication
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports System.Security.Cryptography
Imports System.Security
Imports SergeUtils.EasyCompressor

Namespace RenreNo
Partial Public Class MenuAccounting

#Region "Buttons"

    Private Sub Helper_Click(sender As Object, e As EventArgs)
        Mod_Helper.Run_Action()
    End Sub

    ''' <summary>
    ''' Both search buttons share this handler and are told apart by name. When e is Nothing the
    ''' call comes from code (for example the detail-account combo) and only the filter path runs.
    ''' Otherwise a search dialog is shown and the matching tree node is highlighted.
    ''' </summary>
    Public Sub SearchButt_Click(sender As Button, e As EventArgs) Handles SearchCodingsButt.Click, SearchDeatailAccountButt.Click
        Try
            ' Nothing is searched unless ExistBasketBard is true.
            If ExistBasketBard = False Then Exit Sub

            ' The wait cursor is set back to default on both the normal path and the exception
            ' path below.
            Me.Cursor = Cursors.WaitCursor

            If sender.Name = SearchCodingsButt.Name Then
                If e Is Nothing Then
                    Dim F_select As String = "select Top 200 * From Codding "
                    ' A chosen total account takes precedence over a chosen group when building
                    ' the filter.
                    If CBtotal.SelectedValue IsNot Nothing AndAlso CBtotal.Text <> "" Then
                        F_select &= " " & "where (IDParent = " & CBtotal.SelectedValue
                    ElseIf CBGroups.SelectedValue IsNot Nothing AndAlso CBGroups.Text <> "" Then
                        F_select &= " " & "where (IDParentParent = " & CBGroups.SelectedValue
                    End If
                Else

                    ' The dialog is closed before being shown again so ShowDialog can open it
                    ' modally. IDType set to True here means LedgerID is read afterwards.
                    SearchParam_Form.Close()
                    SearchParam_Form.IDType = True
                    If SearchParam_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim id As Integer = SearchParam_Form.LedgerID
                        ' An ID of zero or less means nothing was picked, so the tree is left
                        ' unchanged.
                        If id > 0 Then
                            ' Only the third level below the root is scanned. A node's ImageIndex
                            ' holds the record ID that is compared with the chosen ledger ID.
                            For i = 0 To TreeView_Coding.Nodes(0).Nodes.Count - 1
                                For j = 0 To TreeView_Coding.Nodes(0).Nodes(i).Nodes.Count - 1
                                    For q = 0 To TreeView_Coding.Nodes(0).Nodes(i).Nodes(j).Nodes.Count - 1
                                        If TreeView_Coding.Nodes(0).Nodes(i).Nodes(j).Nodes(q).ImageIndex = id Then
                                            ' The previously selected node gets its default colors
                                            ' back before the new node is highlighted.
                                            If TreeView_Coding.SelectedNode IsNot Nothing Then
                                                TreeView_Coding.SelectedNode.BackColor = Color.Transparent
                                                TreeView_Coding.SelectedNode.ForeColor = Color.Black
                                            End If
                                            TreeView_Coding.SelectedNode = TreeView_Coding.Nodes(0).Nodes(i).Nodes(j).Nodes(q)
                                            TreeView_Coding.Nodes(0).Nodes(i).Nodes(j).Nodes(q).BackColor = Color.LightBlue
                                            TreeView_Coding.Nodes(0).Nodes(i).Nodes(j).Nodes(q).ForeColor = Color.White
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        End If
                    Else

                    End If

                End If
            ElseIf sender.Name = SearchDeatailAccountButt.Name Then
                If e Is Nothing Then
                    Dim MYDT As DataTable
                    Dim F_select As String
                    If CBDetailAccount.SelectedValue IsNot Nothing AndAlso TypeOf CBDetailAccount.SelectedValue Is Integer AndAlso CBDetailAccount.Text <> "" Then
                        F_select = "IDParent = " & CBDetailAccount.SelectedValue
                        ' When the filter matches no rows, an empty table with the same columns
                        ' is used, because CopyToDataTable throws on an empty selection.
                        Dim rows As DataRow() = DT_DetailAccount.Select(F_select)
                        MYDT = If(rows.Length > 0, rows.CopyToDataTable, DT_DetailAccount.Clone())
                    Else
                        ' Without a usable integer selection, every row of the detail-account
                        ' table is copied.
                        MYDT = DT_DetailAccount.Select.CopyToDataTable
                    End If
                Else

                    SearchParam_Form.Close()
                    ' False makes the dialog hand back a detail-account ID instead of a ledger ID.
                    SearchParam_Form.IDType = False
                    If SearchParam_Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        Dim id As Integer = SearchParam_Form.DetailAccountID
                        If id > 0 Then
                            ' Detail accounts sit two levels below the root, and again ImageIndex
                            ' carries the ID being matched.
                            For i = 0 To TreeView_DetailAccount.Nodes(0).Nodes.Count - 1
                                For j = 0 To TreeView_DetailAccount.Nodes(0).Nodes(i).Nodes.Count - 1
                                    If TreeView_DetailAccount.Nodes(0).Nodes(i).Nodes(j).ImageIndex = id Then
                                        If TreeView_DetailAccount.SelectedNode IsNot Nothing Then
                                            ' The old selection's child nodes are also reset, in
                                            ' addition to the node itself.
                                            For c = 0 To TreeView_DetailAccount.SelectedNode.Nodes.Count - 1
                                                TreeView_DetailAccount.SelectedNode.Nodes(c).BackColor = Color.Transparent
                                                TreeView_DetailAccount.SelectedNode.Nodes(c).ForeColor = Color.Black
                                            Next
                                            TreeView_DetailAccount.SelectedNode.BackColor = Color.Transparent
                                            TreeView_DetailAccount.SelectedNode.ForeColor = Color.Black
                                        End If
                                        TreeView_DetailAccount.SelectedNode = TreeView_DetailAccount.Nodes(0).Nodes(i).Nodes(j)
                                        TreeView_DetailAccount.Nodes(0).Nodes(i).Nodes(j).BackColor = Color.Blue
                                        TreeView_DetailAccount.Nodes(0).Nodes(i).Nodes(j).ForeColor = Color.White
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                    Else

                    End If

                End If
            End If
            ' The search label is hidden whichever branch ran.
            LB_Search.Visible = False

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            catchEx(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Clears every document filter field and sets the year back to the one in SelectedDate.
    ''' </summary>
    Private Sub RefreshButt_Doc_Click(sender As Button, e As EventArgs) Handles RefreshButt_Doc.Click
        If sender.Name = RefreshButt_Doc.Name Then
            DocNumber_Selected = -1
            ' DocNumber_Selected was just set to -1, so both number boxes end up empty.
            DocumentNumberTxt_Doc.Text = IIf(DocNumber_Selected = -1, "", DocNumber_Selected)
            Txt_DocNo_I_Doc.Text = IIf(DocNumber_Selected = -1, "", DocNumber_Selected)
            Txt_DocNo_F_Doc.Text = ""
            Txt_DocDes_Doc.Text = ""
            CB_Final_Month_Doc.SelectedIndex = -1
            ' Dropping the last four digits gives the year, e.g. SelectedDate 14020315 / 10000 =
            ' 1402.0315, floored to 1402.
            CB_Final_Year_Doc.Text = Math.Floor(SelectedDate / 10000)
            ' Setting SelectedValue to DBNull leaves each bound combo with no selection.
            CBLedger_Doc.SelectedValue = DBNull.Value
            CBParentCode_Doc.SelectedValue = DBNull.Value
            CBDetailAccounts1_Doc.SelectedValue = DBNull.Value
            CBDetailAccounts2_Doc.SelectedValue = DBNull.Value
            CBParentParentCode_Doc.SelectedValue = DBNull.Value
            CBParentDetail_Doc.SelectedValue = DBNull.Value
            CBParentDetail_Doc.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Hosts a new AddDocs form inside a fresh tab page rather than as a separate window.
    ''' </summary>
    Private Sub AddDocsButt_Doc_Click(sender As Button, e As EventArgs) Handles AddDocsButt_Doc.Click
        If sender.Name = AddDocsButt_Doc.Name Then
            Dim Type_Char As Boolean = True

            Dim documents As New AddDocs()

            ' A Form must stop being top-level before it can be added to another control's
            ' Controls collection.
            documents.TopLevel = False
            documents.TopMost = True
            documents.Location = New Point(0, 50)
            documents.FormBorderStyle = FormBorderStyle.None
            documents.Show()


            Dim NewTabe As New TabPage
            NewTabe.Text = "مستند"
            ' The tab name is built from the document number the form shows after Show, e.g.
            ' "Doc_" plus that number.
            NewTabe.Name = "Doc_" & documents.DocumentNumberTxt.Text
            ' The form is given its tab so it can refer back to the page that hosts it.
            documents.Parent_Tab = NewTabe
            NewTabe.Controls.Add(documents)
            TabControl_Docs.TabPages.Add(NewTabe)

            ' Docking is set after the form is placed in the tab so it fills the page.
            documents.Dock = DockStyle.Fill

            ' Runs the document button's click handler first, then brings the new tab to the
            ' front.
            Call Butt_Click(Butt_Doc, Nothing)

            TabControl_Docs.SelectedTab = NewTabe

        End If
    End Sub


    ''' <summary>
    ''' The SelectedValue Integer check skips the moments during data binding when the value is
    ''' still unset or not yet an ID.
    ''' </summary>
    Private Sub Doc_Click(sender As ComboBox, e As EventArgs) Handles CBDetailAccount.SelectedIndexChanged, CBGroups.SelectedIndexChanged


        If sender.SelectedValue IsNot Nothing AndAlso TypeOf sender.SelectedValue Is Integer AndAlso sender.Text <> "" Then
            Dim Parent As Integer = 0
            Dim Parent_Parent As Integer = 0
            Dim Parent_Detail As Integer = 0
            If sender.Name = CBGroups.Name Then

                Dim MYDT As DataTable
                Dim F_select As String = "select Top 200 * From Codding "
                ' Keeps only coding rows whose IDParentParent equals the chosen group. Those rows
                ' become the list of the total-account combo.
                Dim rows As DataRow() = DT_Codding.Select("IDParentParent = " & sender.SelectedValue)
                ' An empty match binds a column-only copy, because CopyToDataTable throws when
                ' given no rows.
                MYDT = If(rows.Length > 0, rows.CopyToDataTable, DT_Codding.Clone())
                CBtotal.DataSource = MYDT
                CBtotal.ValueMember = "ID"
                CBtotal.DisplayMember = "NameCodding"
                ' The new list starts with nothing selected, so no total account is chosen
                ' automatically.
                CBtotal.SelectedValue = DBNull.Value

            ElseIf sender.Name = CBDetailAccount.Name Then
                ' Passing Nothing for e makes the search handler run its filter path instead of
                ' opening the dialog.
                SearchButt_Click(SearchDeatailAccountButt, Nothing)
                Exit Sub


            End If
        End If

    End Sub


#End Region

    ''' <summary>
    ''' Pressing Enter in any of the four document text boxes runs the document search, as if its
    ''' button had been clicked.
    ''' </summary>
    Private Sub Search_Doc_TextChanged(sender As TextBox, e As KeyEventArgs) Handles Txt_DocNo_F_Doc.KeyDown, DocumentNumberTxt_Doc.KeyDown, Txt_DocNo_I_Doc.KeyDown, Txt_DocDes_Doc.KeyDown
        If e.KeyCode = Keys.Enter Then
            SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Checks that the start and end number boxes hold whole numbers and joins them into the
    ''' document-number box.
    ''' </summary>
    Private Sub ChangTxt(sender As TextBox, e As EventArgs) Handles Txt_DocNo_I_Doc.TextChanged, Txt_DocNo_F_Doc.TextChanged
        ' An empty box is skipped, which also covers the TextChanged event raised when invalid
        ' text is cleared below.
        If sender.TextLength > 0 Then

            Dim ss As String = sender.Text
            Dim value As Long
            ' Text such as "12a" or "-5" fails ULong parsing. A message is shown and the box is
            ' emptied.
            Dim converted As Boolean = ULong.TryParse(ss, value)
            If converted = False Then
                Dim result As MsgBoxResult = MsgBox("تکس قابل تبدیل به عدد نیست", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "پیغام")
                sender.Text = ""
                Exit Sub
            End If

            ' A dash is added only when both boxes have text: "100" and "250" give "100-250",
            ' while "100" alone gives "100".
            DocumentNumberTxt_Doc.Text = Txt_DocNo_I_Doc.Text & If(Txt_DocNo_I_Doc.Text <> "" AndAlso Txt_DocNo_F_Doc.Text <> "", "-", "") & Txt_DocNo_F_Doc.Text
        End If
    End Sub


    ''' <summary>
    ''' Prints the invoice, document or treasury grid, depending on which of the three buttons
    ''' raised the click.
    ''' </summary>
    Private Sub PrintButt_Click(sender As Button, e As EventArgs) Handles PrintButt_Doc.Click, PrintButt_Facture.Click, Butt_Print_Treasury.Click
        Dim PrintFacture_Text_Left, PrintFacture_Text_Right, PrintFacture_Text_Center_Dare, PrintFacture_Text_Left_Dare, PrintFacture_Text_Right_Dare, PrintFacture_Text_Center_, PrintFacture_Footer_, PrintFacture_Footer_Center, PrintFacture_Footer_Left, PrintFacture_Footer_Right As String
        Try

            ' An invoice print with no rows stops after a message, so no empty page is sent.
            If sender.Name = PrintButt_Facture.Name AndAlso DGV_Facture.RowCount = 0 Then
                Dim result As MsgBoxResult = MsgBox("فاکتوری جهت چاپ وجود ندارد!", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, "پیغام")
                Exit Sub
            End If
            Dim printDGV As New LanviRa.PrintDGVCopy("Nazanin", "Nazanin", Enum_Printer.Enum_GetAddress())

            printDGV.Logo = Logo
            printDGV.Facture_Ima = Facture_Ima
            printDGV.Facture_Ima_Off = Facture_Ima_Off

            Dim Title As String = Title_

            ' The invoice title is Title_ with a type suffix. Warehouse entry, warehouse output
            ' and pre-invoice types replace the title completely. The other two buttons keep
            ' Title_ unchanged.
            If sender.Name = PrintButt_Facture.Name Then
                If CBFactoreType.SelectedValue = EnumFactureType.Item_Forosh Then
                    Title = Title & "ی فروش"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Forosh Then
                    Title = Title & "ی فروش"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Item_Kharid Then
                    Title = Title & "ی خرید"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Kharid Then
                    Title = Title & "ی خرید"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Mostarjei_Forosh_Item Then
                    Title = Title & "ی مستردی فروش کالا"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Mostarjei_Forosh_trinet Then
                    Title = Title & "ی مستردی فروش تریپ"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Mostarjei_Kharid_Item Then
                    Title = Title & "ی مستردی خرید کالا"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Mostarjei_kharid_trinet Then
                    Title = Title & "ی مستردی خرید تریپ"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Barg_girandegan_trinet Then
                    Title = Title & "ی برگ گیرندگان تریپ"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Barg_Kharidari_Darayi Then
                    Title = Title & "ی برگ خریداری دارایی"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Barg_Faroghe_Ghatei_Darayi Then
                    Title = Title & "ی برگ فروش قطعی دارایی"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Hazineha Then
                    Title = Title & "ی هزینه ها"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.ENTERY_OBJECT Then
                    Title = "برگ ورودی انبار"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.OUTPUT_OBJECT Then
                    Title = "برگ خروجی انبار"
                ElseIf CBFactoreType.SelectedValue = EnumFactureType.Pish_Facture Then
                    Title = "پیش فاکتور"
                End If
            End If

            printDGV.PrintTitle = Title

            '----------------------------------------------------

            printDGV.PrintTextCenter = PrintFacture_Text_Center_

            printDGV.PrintTextRight = PrintFacture_Text_Right

            printDGV.PrintTextLeft = PrintFacture_Text_Left

            '----------------------------------------------------

            printDGV.PrintTextCenter_ = PrintFacture_Text_Center_Dare

            printDGV.PrintTextRight_ = PrintFacture_Text_Right_Dare

            printDGV.PrintTextLeft_ = PrintFacture_Text_Left_Dare

            '----------------------------------------------------

            printDGV.PrintFooterCenter = PrintFacture_Footer_Center

            printDGV.PrintFooterRight = PrintFacture_Footer_Right

            printDGV.PrintFooterLeft = PrintFacture_Footer_Left

            '----------------------------------------------------

            printDGV.PrintFooter = PrintFacture_Footer_

            printDGV.NewFontRows = New System.Drawing.Font("Nazanin", 11, System.Drawing.FontStyle.Regular)

            If sender.Name = PrintButt_Facture.Name Then

                ' The visibility of the four action columns is saved so it can be restored after
                ' printing.
                Dim visiblety(10) As Boolean
                visiblety(0) = DGV_Facture.Columns(DelCol.Name).Visible
                visiblety(1) = DGV_Facture.Columns(EditCol.Name).Visible
                visiblety(2) = DGV_Facture.Columns(ConvertCol.Name).Visible
                visiblety(3) = DGV_Facture.Columns(DocRegCol.Name).Visible
                Try
                    ' The delete, edit, convert and register columns are hidden so they do not
                    ' appear on the printout.
                    DGV_Facture.Columns(DelCol.Name).Visible = False
                    DGV_Facture.Columns(EditCol.Name).Visible = False
                    DGV_Facture.Columns(ConvertCol.Name).Visible = False
                    DGV_Facture.Columns(DocRegCol.Name).Visible = False
                    printDGV.FastPrint = False
                    printDGV.ColumnCount = DGV_Facture.Columns.Count
                    ' The invoice and treasury grids print with one title row, and the document
                    ' grid prints with none.
                    printDGV.TitleRowCount = 1
                    printDGV.PrintTheDataGridView(DGV_Facture, Nothing)
                Finally
                    DGV_Facture.Columns(DelCol.Name).Visible = visiblety(0)
                    DGV_Facture.Columns(EditCol.Name).Visible = visiblety(1)
                    DGV_Facture.Columns(ConvertCol.Name).Visible = visiblety(2)
                    DGV_Facture.Columns(DocRegCol.Name).Visible = visiblety(3)
                End Try
            ElseIf sender.Name = PrintButt_Doc.Name Then
                printDGV.FastPrint = False
                printDGV.ColumnCount = DGVDoc_Doc.Columns.Count
                printDGV.TitleRowCount = 0
                printDGV.PrintTheDataGridView(DGVDoc_Doc, Nothing)

            ElseIf sender.Name = Butt_Print_Treasury.Name Then
                printDGV.FastPrint = False
                printDGV.ColumnCount = DGV_Treasury.Columns.Count
                printDGV.TitleRowCount = 1
                printDGV.PrintTheDataGridView(DGV_Treasury, Nothing)
            End If

        Catch ex As Exception
            ' Print failures are passed to catchEx rather than stopping the form.
            catchEx(ex, True)
        End Try

    End Sub

End Class
End Namespace
