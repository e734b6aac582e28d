' Prints the balance-sheet grid DGVDoc through LanviRa.PrintDGVCopy when PrintButt is clicked. The
' handler first builds the header, center and right-hand texts from the radio buttons, combo boxes
' and date combos. It then copies the grid columns that pass the filters, and their cell values,
' into a new DataTable that is bound to an off-screen DataGridView. Debit and credit balances are
' summed while rows are copied, and one or two total rows are appended after binding before the
' copy is handed to the printer. The temporary form hosting the copy is disposed once printing
' returns, and any exception goes to HandleError.
Imports RenreNo.A.Common
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports CalraRel.MainModule
Imports NorberiaUtils
Imports LanviRa
Imports Newtonsoft.Json
Imports TaxCollectData.Library

Namespace RenreNo
    Partial Public Class BalanceSheet
        Inherits Form

        ''' <summary>
        ''' Every step after the empty-grid check is gated again on sender.Name matching PrintButt,
        ''' so the grid copy and the print call only happen for that button.
        ''' </summary>
        Private Sub PrintButtons_Click(ByVal sender As System.Windows.Forms.Button, ByVal e As System.EventArgs) Handles PrintButt.Click

            Try
                ' An empty grid stops here with a message box, before any printer object is
                ' created; every later step can therefore rely on at least one data row.
                If sender.Name = PrintButt.Name AndAlso DGVDoc.RowCount = 0 Then
                    MsgBox(NoRowsMsg, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRtlReading, MsgTitle)
                    Exit Sub
                End If

                Dim Pprinter As New LanviRa.PrintDGVCopy(bb1, bb1, bcd1)

                Pprinter.Logo = FactureFormat.Logo
                Pprinter.Facture_Ima = FactureFormat.Facture_Ima
                Pprinter.Facture_Ima_Off = FactureFormat.Facture_Ima_Off

                ' Header starts as the company name and gets d5, d6 or d7 appended depending on
                ' which report-type radio button is checked; if none is checked it stays the bare
                ' name.
                Dim Header As String = FactureFormat.Entreprise

                Dim Num_Facture1 As String
                Dim Right_Infos As String
                Dim Num_Facture2 As String
                Dim Left_Infos As String
                Dim Num_Facture3 As String
                Dim Central_Infos As String
                Dim Footer As String
                Dim Footer_Center As String
                Dim Footer_Left As String
                Dim Footer_Right As String

                If sender.Name = PrintButt.Name Then
                    ' The period text is the initial date then the final date, each as year, month
                    ' and day joined by b3, with d1 in front and c1 between them; it becomes the
                    ' right-hand header text.
                    Dim Date_Facture As String = d1 & CB_Initial_Year.Text & b3 & CB_Initial_Month.Text & b3 & CB_Initial_Day.Text _
                                                 & c1 & CB_Final_Year.Text & b3 & CB_Final_Month.Text & b3 & CB_Final_Day.Text
                    ' FactureNumber is formatted with format string d4 after the prefix d3 and
                    ' ends up as the left header text.
                    Dim Num_Facture As String = d3 & FactureNumber.ToString(d4)

                    Num_Facture1 = Num_Facture
                    Central_Infos = ""
                    Right_Infos = Date_Facture

                    If RBArticle.Checked Then
                        Header = Header & d5
                    ElseIf RB_Balance.Checked Then
                        Header = Header & d6
                    ElseIf RB_ProfitandLoss.Checked Then
                        Header = Header & d7
                    End If

                    ' Only one of these four branches runs, chosen by the totals radio buttons;
                    ' the balance-online block further down can append more text to whatever is
                    ' built here.
                    If RBTotalTotally.Checked Then
                        Central_Infos = d8
                    ElseIf RBTotalBalance.Checked Then
                        Central_Infos = d9
                        ' A combo text counts as filled only if something remains after removing
                        ' ca5 from it.
                        If CBParentParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & f8 & CBParentParentCode.Text

                        ' d10 is added once for the detail-account range. Each filled bound
                        ' contributes the segment after the first hyphen of its combo text, so the
                        ' text must contain a hyphen. The first bound is preceded by f8, and the
                        ' second by e3 if a first bound exists, else by f8. Example: bounds X-A
                        ' and Y-B give d10, f8, A, e3, B.
                        If CBDetailAccounts1.Text <> "" Or CBDetailAccounts2.Text <> "" Then
                            Central_Infos = Central_Infos & d10
                            If CBDetailAccounts1.Text <> "" Then Central_Infos = Central_Infos & f8 & CBDetailAccounts1.Text.Split(New Char() {"-"c})(1)
                            If CBDetailAccounts2.Text <> "" Then
                                If CBDetailAccounts1.Text <> "" Then Central_Infos = Central_Infos & e3 Else Central_Infos = Central_Infos & f8
                                Central_Infos = Central_Infos & CBDetailAccounts2.Text.Split(New Char() {"-"c})(1)
                            End If
                        End If
                    ElseIf RBLedger.Checked Then
                        ' Ledger mode adds the parent-parent code followed by f9, then d14 and the
                        ' parent code, then the same account-range text as the balance mode.
                        If CBParentParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBParentParentCode.Text & f9
                        Central_Infos = Central_Infos & d14
                        If CBParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & f8 & CBParentCode.Text

                        If CBDetailAccounts1.Text <> "" Or CBDetailAccounts2.Text <> "" Then
                            Central_Infos = Central_Infos & d10
                            If CBDetailAccounts1.Text <> "" Then Central_Infos = Central_Infos & f8 & CBDetailAccounts1.Text.Split(New Char() {"-"c})(1)
                            If CBDetailAccounts2.Text <> "" Then
                                If CBDetailAccounts1.Text <> "" Then Central_Infos = Central_Infos & e3 Else Central_Infos = Central_Infos & f8
                                Central_Infos = Central_Infos & CBDetailAccounts2.Text.Split(New Char() {"-"c})(1)
                            End If
                        End If
                    ElseIf RBDetail.Checked Then
                        ' Detail mode chains the parent-parent and parent codes, each followed by
                        ' f9, then d10 and the ledger code.
                        If CBParentParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBParentParentCode.Text & f9
                        If CBParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBParentCode.Text & f9
                        Central_Infos = Central_Infos & d10
                        If CBLedger.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & f8 & CBLedger.Text
                    End If

                    ' When BalanceOnlineCol is shown, the hierarchy codes are appended again after
                    ' the branch output. With no detail accounts, d11 and the ledger text end the
                    ' line. Otherwise both detail combo texts are joined whole by d12, without the
                    ' hyphen split used above.
                    If DGVDoc.Columns(BalanceOnlineCol.Name).Visible Then
                        If CBParentParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBParentParentCode.Text & f9
                        If CBParentCode.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBParentCode.Text & f9
                        If CBLedger.Text.Replace(ca5, "") <> "" Then Central_Infos = Central_Infos & CBLedger.Text & f9
                        If CBDetailAccounts1.Text = "" And CBDetailAccounts2.Text = "" Then
                            Central_Infos = Central_Infos & d11
                            Central_Infos = Central_Infos & CBLedger.Text
                        Else
                            Central_Infos = Central_Infos & CBDetailAccounts1.Text & d12 & CBDetailAccounts2.Text
                        End If

                    End If
                End If

                Pprinter.PrintTitle = Header
                ' Central_Infos stays empty when no totals radio button is checked and the
                ' balance-online column is hidden.
                Pprinter.PrintTextCenter = Central_Infos
                Pprinter.PrintTextRight = Right_Infos
                Pprinter.PrintTextLeft = Num_Facture1
                Pprinter.PrintTextCenter_ = Num_Facture2
                Pprinter.PrintTextRight_ = Num_Facture3
                Pprinter.PrintTextLeft_ = Left_Infos

                Pprinter.PrintFooterCenter = Footer_Center
                Pprinter.PrintFooterRight = Footer_Right
                Pprinter.PrintFooterLeft = Footer_Left
                Pprinter.PrintFooter = Footer

                ' Rows print in bb1 at 11 points regardless of the font DGVDoc uses on screen.
                Pprinter.NewFontRows = New Font(bb1, 11, FontStyle.Regular)

                If sender.Name = PrintButt.Name Then
                    ' The copy grid takes over the source grid's row-header visibility and cell
                    ' styles so the printout matches the screen layout.
                    Dim Temp_DGV As New DataGridView
                    Temp_DGV.RowHeadersVisible = DGVDoc.RowHeadersVisible
                    Temp_DGV.RowsDefaultCellStyle = DGVDoc.RowsDefaultCellStyle
                    Temp_DGV.ColumnHeadersDefaultCellStyle = DGVDoc.ColumnHeadersDefaultCellStyle
                    Temp_DGV.RowTemplate = DGVDoc.RowTemplate
                    Temp_DGV.DefaultCellStyle = DGVDoc.DefaultCellStyle
                    Temp_DGV.AlternatingRowsDefaultCellStyle = DGVDoc.AlternatingRowsDefaultCellStyle

                    ' Placing the grid on a form gives it a BindingContext. Without one, binding
                    ' it to printTable creates no rows.
                    Dim TF As Form
                    TF = New Form
                    TF.Controls.Add(Temp_DGV)

                    Dim t As DataTable
                    If TypeOf DGVDoc.DataSource Is DataView Then
                        Dim dv As DataView = DirectCast(DGVDoc.DataSource, DataView)
                        t = dv.ToTable()
                    Else
                        t = DirectCast(DGVDoc.DataSource, DataTable)
                    End If

                    Dim printTable As New DataTable

                    For Each colonne As DataGridViewColumn In DGVDoc.Columns
                        ' Narrow (20 px or less) and hidden columns get no column in printTable, so the
                        ' row loop skips them as well.
                        If colonne.Width <= 20 Or Not colonne.Visible Then Continue For
                        ' Columns whose DataPropertyName is a single space, f26 or f27 are left
                        ' out of the printout.
                        If colonne.DataPropertyName = " " Then Continue For
                        If colonne.DataPropertyName = f26 Then Continue For
                        If colonne.DataPropertyName = f27 Then Continue For

                        ' With the balance-online column visible and a first detail account
                        ' selected, columns whose DataPropertyName contains ca4 or f10 are dropped
                        ' as well.
                        If (DGVDoc.Columns(BalanceOnlineCol.Name).Visible AndAlso CBDetailAccounts1.SelectedValue IsNot Nothing AndAlso (colonne.DataPropertyName.Contains(ca4) Or colonne.DataPropertyName.Contains(f10))) Then Continue For

                        ' Header texts equal to d1usr, d11usr, d12usr or f16 are printed as h1,
                        ' h2, h3 or h4 respectively; any other header text is kept unchanged.
                        Temp_DGV.Columns.Add(colonne.Name, If(colonne.HeaderText = d1usr, h1, If(colonne.HeaderText = d11usr, h2, If(colonne.HeaderText = d12usr, h3, If(colonne.HeaderText = f16, h4, colonne.HeaderText)))))
                        Temp_DGV.Columns(colonne.Name).DefaultCellStyle = DGVDoc.Columns(colonne.Name).DefaultCellStyle

                        Temp_DGV.Columns(colonne.Name).DataPropertyName = colonne.DataPropertyName
                        If colonne.Name = DescriptionCol2.Name Then
                            Temp_DGV.Columns(colonne.Name).Width = DGVDoc.Columns(colonne.Name).Width
                        Else
                            Temp_DGV.Columns(colonne.Name).Width = DGVDoc.Columns(colonne.Name).Width
                        End If

                        ' The final style is the source column's DefaultCellStyle, assigned again
                        ' after the width has been copied.
                        Temp_DGV.Columns(colonne.Name).DefaultCellStyle = colonne.DefaultCellStyle

                        ' A printTable column gets the grid column's type unless that type is
                        ' missing or the column is bound to f18, f19, f26 or f20. Those become
                        ' default string DataColumns, which lets the formatted text written below
                        ' be stored in them.
                        If colonne.ValueType IsNot Nothing AndAlso Not (colonne.DataPropertyName = f18 Or colonne.DataPropertyName = f19 Or colonne.DataPropertyName = f26 Or colonne.DataPropertyName = f20) Then
                            Temp_DGV.Columns(colonne.Name).ValueType = colonne.ValueType

                            Dim colu As DataColumn = printTable.Columns.Add(colonne.DataPropertyName, colonne.ValueType)

                        Else
                            Dim colu As DataColumn = printTable.Columns.Add(colonne.DataPropertyName)

                        End If

                    Next
                    ' Long running totals of the debit and credit balance columns; they start at
                    ' zero, grow as each row is copied and feed the first total row.
                    Dim BalanceDebit As Long
                    Dim BalanceCredit As Long
                    For Each ligne As DataGridViewRow In DGVDoc.Rows
                        Dim nr As DataRow = printTable.NewRow
                        For Each colonne As DataGridViewColumn In DGVDoc.Columns
                            ' Only columns that made it into printTable are copied. Everything else in the
                            ' grid row is ignored.
                            If Not nr.Table.Columns.Contains(colonne.DataPropertyName) Then Continue For

                            ' f19 values are converted to a whole number and written in format a4.
                            ' If the original cell text contains f8, that f8 is removed and the
                            ' result is wrapped between f17 and f21.
                            If colonne.DataPropertyName = f19 Then
                                nr(colonne.DataPropertyName) = Convert.ToInt64(ligne.Cells(colonne.Name).Value).ToString(a4)
                                If ligne.Cells(colonne.Name).Value.ToString.Contains(f8) Then nr(colonne.DataPropertyName) = f17 & nr(colonne.DataPropertyName).Replace(f8, "") & f21
                            Else
                                If nr.Table.Columns.Contains(f26) AndAlso Not DGVDoc.Columns(BalanceOnlineCol.Name).Visible AndAlso (colonne.DataPropertyName = f10) AndAlso ligne.Cells(colonne.Name).Value.ToString.Split(New Char() {"-"c}).Length > 1 Then
                                    nr(colonne.DataPropertyName) = ligne.Cells(colonne.Name).Value
                                Else
                                    ' The f20 column stores FormattedValue, so the on-screen
                                    ' display format is kept as text in that untyped column.
                                    If colonne.DataPropertyName = f20 Then
                                        nr(colonne.DataPropertyName) = ligne.Cells(colonne.Name).FormattedValue
                                    Else
                                        nr(colonne.DataPropertyName) = ligne.Cells(colonne.Name).Value
                                    End If
                                End If

                                ' The copied credit and debit values are added into the Long sums,
                                ' which requires those cells to convert to a number.
                                If colonne.DataPropertyName = BalanceCreditCol.DataPropertyName Then
                                    BalanceCredit += nr(colonne.DataPropertyName)
                                End If
                                If colonne.DataPropertyName = BalanceDebitCol.DataPropertyName Then
                                    BalanceDebit += nr(colonne.DataPropertyName)
                                End If

                            End If

                        Next

                        printTable.Rows.Add(nr)
                    Next


                    Dim dv2 As New DataView(printTable)

                    If DGVDoc.SortOrder = System.Windows.Forms.SortOrder.Ascending Then
                        dv2.Sort = DGVDoc.SortedColumn.DataPropertyName & d2
                    ElseIf DGVDoc.SortOrder = System.Windows.Forms.SortOrder.Descending Then
                        dv2.Sort = DGVDoc.SortedColumn.DataPropertyName & d15
                    End If

                    ' Binding happens before the total rows are added. Rows added to printTable afterwards
                    ' still show in Temp_DGV.
                    Temp_DGV.DataSource = printTable

                    ' First total row: in article mode f22 is labelled d13 and, with the
                    ' balance-online column shown, the last data row's f19 value is repeated.
                    ' Otherwise f10 is labelled d13 and the summed debit and credit go into a8 and
                    ' b1.
                    Dim Newd As DataRow = printTable.NewRow


                    If RBArticle.Checked = True Then
                        If Newd.Table.Columns.Contains(f22) Then
                            Pprinter.MainColumn = f22
                            Newd(f22) = d13
                        End If
                        If DGVDoc.Columns(BalanceOnlineCol.Name).Visible Then
                            ' Row index Count - 1 is the last copied data row; it exists because
                            ' of the empty-grid check at the top.
                            If Newd.Table.Columns.Contains(f19) Then Newd(f19) = printTable.Rows(printTable.Rows.Count - 1)(f19)
                        End If
                        ' TitleRowCount is 1 in article mode and 2 otherwise, matching the number
                        ' of rows appended after the data rows.
                        Pprinter.TitleRowCount = 1
                    Else
                        Pprinter.TitleRowCount = 2
                        Pprinter.MainColumn = f10
                        If Newd.Table.Columns.Contains(f10) Then Newd(f10) = d13
                        If Newd.Table.Columns.Contains(a8) Then Newd(a8) = BalanceDebit
                        If Newd.Table.Columns.Contains(b1) Then Newd(b1) = BalanceCredit
                    End If
                    ' Totals shown in the form's text boxes are copied with f6 removed from their
                    ' text; f24 always gets the fixed value f25.
                    If Newd.Table.Columns.Contains(b9) Then Newd(b9) = TotalDebitTxt.Text.Replace(f6, "")
                    If Newd.Table.Columns.Contains(f23) Then Newd(f23) = TotalCreditTxt.Text.Replace(f6, "")
                    If Newd.Table.Columns.Contains(f24) Then Newd(f24) = f25
                    printTable.Rows.Add(Newd)

                    ' Outside article mode a second row labelled f28 carries the balance debit and
                    ' credit texts from the form, again with f6 stripped.
                    If Not RBArticle.Checked Then
                        Pprinter.MainColumn = f10
                        Dim Newd2 As DataRow = printTable.NewRow
                        If Newd2.Table.Columns.Contains(f10) Then Newd2(f10) = f28
                        If Newd2.Table.Columns.Contains(a8) Then Newd2(a8) = BalanceDebitTxt.Text.Replace(f6, "")
                        If Newd2.Table.Columns.Contains(b1) Then Newd2(b1) = BalanceCreditTxt.Text.Replace(f6, "")
                        printTable.Rows.Add(Newd2)
                    End If
                    Pprinter.AutoHeight = True
                    Pprinter.FastPrint = FastPrintMode
                    ' One less than the number of columns in printTable.
                    Pprinter.ColumnCount = printTable.Columns.Count - 1

                    ' Printing uses the copy grid, not DGVDoc; disposing TF after the call returns
                    ' also disposes Temp_DGV as its child control.
                    Pprinter.PrintTheDataGridView(Temp_DGV, Nothing)
                    TF.Dispose()
                End If

            Catch ex As Exception
                ' Any failure while building the texts, copying rows or printing is passed to
                ' HandleError with True.
                HandleError(ex, True)
            End Try

        End Sub

    End Class
End Namespace
