' Validates the contract and invoice number boxes against the database and offers a filterable
' drop-down list for the search combo boxes on the invoice form. Validation looks up the typed
' number, cancels focus change on any mismatch, and otherwise leaves the matching contract ID in
' the box's Tag and, for invoices, the invoice ID in InvoiceID. Typing in either search combo
' fills LB_Search with matching rows from the combo's own DataTable, and arrow keys move through
' that list while focus stays in the combo. The field loadFact decides whether typing filters at
' all.
Imports System.Globalization
Imports System.IO
Imports System.Linq

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gates CB_Search_TextChanged: while False, typing in the search combos hides LB_Search
    ''' instead of filtering it.
    ''' </summary>
    Dim loadFact As Boolean
    Private Sub DGVStuff_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles DGVStuff.DataError
        ' Message text is column name, row index and the offending cell value, then the exception
        ' message on a new line.
        Dim myStr As String = DGVStuff.Columns(e.ColumnIndex).Name & "," & CStr(e.RowIndex) &
            "," & DGVStuff.Rows(e.RowIndex).Cells(e.ColumnIndex).Value & vbCr & vbLf &
             e.Exception.Message

        MsgBox(myStr)
    End Sub

    Private Sub DefaultValidationHandling(Txt As TextBox, e As System.ComponentModel.CancelEventArgs) Handles Txt_ContractNumber.Validating, Txt_InvoiceNumber.Validating
        ' Cleared first so any path that cancels, or that accepts an empty box, leaves no ID from
        ' an earlier value in Tag.
        Txt.Tag = Nothing
        ' Contract numbers are checked only when FactoreTypeID is not 16; non-numeric text blocks
        ' leaving the box.
        If FactoreTypeID <> 16 AndAlso Txt.Name = Txt_ContractNumber.Name AndAlso Txt.Text IsNot Nothing AndAlso Txt.Text <> "" AndAlso Not IsNumeric(Txt.Text) Then
            e.Cancel = True
        ElseIf FactoreTypeID <> 16 AndAlso Txt.Name = Txt_ContractNumber.Name AndAlso Txt.Text IsNot Nothing AndAlso Txt.Text <> "" AndAlso Txt.Text <> 0 Then
            ' CDec plus invariant culture turns the text into a plain number with a dot separator,
            ' so "0012" becomes "12" inside the filter string.
            Dim contractNumber As String = CDec(Txt.Text).ToString(CultureInfo.InvariantCulture)
            Dim dt As DataTable = Functions.SelectByParameter("NumberofContract=" & contractNumber, True, True, True, 30UI, False, True)
            If dt.Rows.Count = 0 Then
                Dim ress As MsgBoxResult = MsgBox("این شماره قرارداد جدید است، لطفا از قسمت شماره قرارداد همین فرم، قرارداد جدید را ثبت نمایید",
                                                  MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, My.Application.Info.Title)
                e.Cancel = True
            Else

                ' Accepts the match only if the current row has no contract ID yet, or it already
                ' points at the same contract; a different existing contract must be released
                ' first.
                If ro IsNot Nothing AndAlso ro(ContractDBModel.IDColumn) IsNot DBNull.Value AndAlso CType(ro(ContractDBModel.IDColumn), Guid) <> Nothing AndAlso dt.Rows(0).Item(ContractDBModel.IDColumn) <> ro(ContractDBModel.IDColumn) Then
                    MsgBox("در این فاکتور شماره قرارداد داده شده است با مشخصات بالا، و با شماره قرارداد قبلی متفاوت است از اینرو ابتدا فاکتور قبلی را آزادسازی کنید",
                           MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, My.Application.Info.Title)
                    e.Cancel = True
                Else
                    Txt.Tag = dt.Rows(0).Item(ContractDBModel.IDColumn)
                End If

            End If
        ElseIf FactoreTypeID <> 14 AndAlso Txt.Name = Txt_InvoiceNumber.Name Then
            ' Empty text or zero clears InvoiceID and accepts the box; the inner type-14 branch
            ' sits under an outer test that requires FactoreTypeID not to be 14.
            If Txt.Text Is Nothing OrElse Txt.Text = "" OrElse (IsNumeric(Txt.Text) AndAlso Txt.Text = 0) Then
                If FactoreTypeID = 14 Then
                    Dim ress As MsgBoxResult = MsgBox("جهت اضافه کردن شماره فاکتور جدید لطفا، ابتدا از فرم خرید یا فروش همین شماره فاکتور را اضافه نمایید", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, My.Application.Info.Title)

                    e.Cancel = True
                Else
                    InvoiceID = Nothing
                End If
            ElseIf Not IsNumeric(Txt.Text) Then
                e.Cancel = True
            Else
                Dim invoiceNumber As String = CDec(Txt.Text).ToString(CultureInfo.InvariantCulture)
                ' Integer division by 10000 drops the last four digits of FactureDate, so 14030512
                ' searches year 1403.
                Dim dtFactor As DataTable = Functions.SelectByParameter("InvoiceYear=" & (FactureDate \ 10000) & " AND InvoiceNumber=" & invoiceNumber, True, True, True, 30UI, False, True)
                ' The loop exists only so Continue Do can re-run the checks below on a row found
                ' in a neighbouring year; Exit Do at the end means it runs at most twice.
                Do
                    If dtFactor.Rows.Count = 0 Then
                        ' Falls back to the following year, then the year before, keeping the
                        ' first non-empty result in dtFactor.
                        dtFactor = Functions.SelectByParameter("InvoiceYear=" & (FactureDate \ 10000 + 1) & " AND InvoiceNumber=" & invoiceNumber, True, True, True, 30UI, False, True)
                        If dtFactor.Rows.Count = 0 Then
                            dtFactor = Functions.SelectByParameter("InvoiceYear=" & (FactureDate \ 10000 - 1) & " AND InvoiceNumber=" & invoiceNumber, True, True, True, 30UI, False, True)
                            If dtFactor.Rows.Count = 0 Then
                                MsgBox("شماره فاکتور با توجه به شماره دفتر کبرا پیدا نشد که در صورت عدم بازگشت این فلاگ، همچنان ثبت انجام خواهد شد، مایلید 2  قدم دیگر در تاریخ جستجو شود؟", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, My.Application.Info.Title)
                            Else
                                If MsgBox("شماره فاکتور با توجه به شماره دفتر کبرا پیدا شد،با 1 سال کمتر از تاریخ فعلی پیدا شد، مایلید از این شماره فاکتور به همراه شماره دفتر کبرا استفاده شود؟", MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "توجه") = MsgBoxResult.Yes Then
                                    ' On Yes, dtFactor now holds the previous year's rows, so the
                                    ' next pass takes the found-row branches; on No, control
                                    ' reaches the cancel below.
                                    Continue Do
                                End If
                            End If
                        Else
                            If MsgBox("شماره فاکتور با توجه به شماره دفتر کبرا پیدا شد،با 1 تاریخ فعلی پیدا شد، مایلید از این شماره فاکتور به همراه شماره دفتر کبرا استفاده شود؟", MsgBoxStyle.YesNo Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question, "توجه") = MsgBoxResult.Yes Then
                                Continue Do
                            End If
                        End If
                        ' Reached when no year matched or the user declined a neighbouring-year
                        ' match.
                        e.Cancel = True
                    ElseIf FactoreTypeID = 15 Then
                        Txt.Tag = dtFactor.Rows(0).Item(ContractDBModel.IDColumn)
                        InvoiceID = dtFactor.Rows(0).Item(InvoiceDBModel.InvoiceIDColumn)
                    Else
                        ' Same rule as the contract box: a row already tied to a different
                        ' contract rejects this invoice.
                        If ro IsNot Nothing AndAlso ro(ContractDBModel.IDColumn) IsNot DBNull.Value AndAlso CType(ro(ContractDBModel.IDColumn), Guid) <> Nothing AndAlso dtFactor.Rows(0).Item(ContractDBModel.IDColumn) <> ro(ContractDBModel.IDColumn) Then
                            Dim ress As MsgBoxResult = MsgBox("در این فاکتور شماره فاکتور داده شده است با مشخصات بالا، و با شماره فاکتور قبلی متفاوت است از اینرو ابتدا فاکتور قبلی را آزادسازی کنید",
                                                              MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, My.Application.Info.Title)
                            e.Cancel = True

                        ElseIf (dtFactor.Rows(0).Item(InvoiceDBModel.Paid) Is DBNull.Value OrElse Not dtFactor.Rows(0).Item(InvoiceDBModel.Paid)) Then
                            MsgBox("فاکتور مذکور توسط سیستم شناسایی نشده است، لطفا ابتدا در فرم خرید یا فروش همین فاکتور را وارد نمایید", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "توجه")

                            e.Cancel = True
                        ElseIf (dtFactor.Rows(0).Item(InvoiceDBModel.L2) Is DBNull.Value OrElse Not dtFactor.Rows(0).Item(InvoiceDBModel.L2)) And CB_Official.Checked Or (dtFactor.Rows(0).Item(InvoiceDBModel.L2) IsNot DBNull.Value AndAlso dtFactor.Rows(0).Item(InvoiceDBModel.L2) AndAlso CB_Official.Checked = False) Then
                            Dim ress As MsgBoxResult = MsgBox("فاکتور فوق با توجه به نوع خرید یا فروش رسمی یا غیر رسمی خود، با فاکتور مذکور تطابق ندارد، لطفا ابتدا نوع خرید یا فروش رسمی یا  آن را به درستی انتخاب نمایید، سپس اقدام نمایید", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "توجه")
                            e.Cancel = True
                        Else
                            ' Both IDs come from the first matching row only.
                            Txt.Tag = dtFactor.Rows(0).Item(ContractDBModel.IDColumn)
                            InvoiceID = dtFactor.Rows(0).Item(InvoiceDBModel.InvoiceIDColumn)
                        End If
                    End If
                    Exit Do
                Loop
            End If
        End If
    End Sub

    Private Sub Txt_TrackingCode_MouseDown(sender As Object, e As MouseEventArgs) Handles Butt_FilePath.MouseDown
        ' For type 15 the button does nothing on any mouse button.
        If FactoreTypeID = 15 Then

        ElseIf e.Button = MouseButtons.Right Then
            'open the FIle
            If Txt_TrackingCode.Text IsNot Nothing AndAlso IO.File.Exists(Txt_TrackingCode.Text) Then
                ' The returned process is kept in p but not used afterwards.
                Dim p As Process
                ' Right-click opens the path stored in Txt_TrackingCode with its associated
                ' program, and only if that file exists.
                p = System.Diagnostics.Process.Start(Txt_TrackingCode.Text)

            End If

        Else
            Dim myDlg As New OpenFileDialog()

            myDlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            myDlg.Filter = "PDF (*.pdf)|*.pdf"

            myDlg.FilterIndex = 3
            myDlg.RestoreDirectory = True
            If myDlg.ShowDialog() = DialogResult.OK Then
                Dim fi As New FileInfo(myDlg.FileName)
                ' Files over 10,000,000 bytes are refused and the box keeps its previous path.
                If fi.Length > 10000000 Then
                    MsgBox(PublicConstants.Constants.AttachedFileMaxSizeError, MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, PublicConstants.Constants.ErrorString)
                Else ' success

                    Txt_TrackingCode.Text = myDlg.FileName
                End If
            End If
        End If

    End Sub

    Private Sub LB_Search_LostFocus(sender As Object, e As EventArgs) Handles CBDetailAccountFacture.LostFocus, CB_ConsumerID.LostFocus
        ' Focus moving into LB_Search itself keeps the list open so the user can click an item.
        If Not LB_Search.Focused Then LB_Search.Visible = False
    End Sub
    ''' <summary>
    ''' Returns a new table with dt's schema holding only rows whose column text contains
    ''' TextToSearch; the match is case-sensitive and an empty search text keeps every row.
    ''' </summary>
    Private Function ConvertToTable(ByVal dt As DataTable, ByVal serachedProperty As String, ByVal TextToSearch As String)
        Dim dtRes As DataTable = dt.Clone()
        Dim res As System.Collections.Generic.IEnumerable(Of System.Data.DataRow) =
                  From ro1 In dt.Rows Select r = DirectCast(ro1, DataRow) _
                    Where r(serachedProperty).ToString.Contains(TextToSearch)
        For Each row As DataRow In res
            dtRes.ImportRow(row)
        Next
        Return dtRes
    End Function
    Private Sub Butt_CalPorsant_Click(sender As Object, e As EventArgs) Handles Butt_CalPorsant.Click
        ' Closed first so the form is re-filled from the current invoice before ShowDialog opens
        ' it.
        FOtherCalculations.Close()

        FOtherCalculations.Col_MarketerCode.DataSource = CBBuyer.DataSource

        FOtherCalculations.Col_MarketerCode.ValueMember = ContractDBModel.Code
        FOtherCalculations.Col_MarketerCode.DisplayMember = ContractDBModel.Contractor
        ' Commas are stripped before parsing, so "1,200" minus "200" shows "1,000" as the net
        ' price.
        FOtherCalculations.TPriceTxt.Text = (CDbl(TPriceTxt.Text.Replace(",", "")) - CDbl(TDiscountTxt.Text.Replace(",", ""))).ToString("0,0")
        ' CDec takes each tax as a decimal amount.
        FOtherCalculations.RemainTxt.Text = (CDec(TaxTxt.Text.Replace(",", "")) + CDec(TTaxTxt.Text.Replace(",", ""))).ToString("0,0")
        If FOtherCalculations.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If


    End Sub

    Private Sub CB_Search_KeyDown(sender As ComboBox, e As KeyEventArgs) Handles CBDetailAccountFacture.KeyDown, CB_ConsumerID.KeyDown
        If e.KeyCode = Keys.Return Then
            ' Enter forwards the current list selection to LB_ConsumerID_SelectedValueChanged,
            ' passing LB_Search as sender.
            LB_ConsumerID_SelectedValueChanged(LB_Search, Nothing)
        ElseIf e.KeyCode = Keys.Down Then
            ' Moves down only while a next item exists, so with 3 items index 2 stays put; the key
            ' is marked handled either way.
            If LB_Search.Visible AndAlso LB_Search.Items.Count > LB_Search.SelectedIndex + 1 Then LB_Search.SelectedIndex = LB_Search.SelectedIndex + 1
            e.Handled = True
        ElseIf e.KeyCode = Keys.Up Then
            ' Stops at index 0; no wrap to the bottom.
            If LB_Search.Visible AndAlso LB_Search.SelectedIndex > 0 Then LB_Search.SelectedIndex = LB_Search.SelectedIndex - 1
            e.Handled = True
        End If
    End Sub

    Private Sub CB_Search_TextChanged(sender As ComboBox, e As EventArgs) Handles CBDetailAccountFacture.TextChanged, CB_ConsumerID.TextChanged
        ' Text equal to "System.Data.DataRowView" is what a bound combo shows when it displays a
        ' row object rather than a column, so it is not treated as a search; whitespace-only text
        ' hides the list.
        If loadFact AndAlso sender.Text IsNot Nothing AndAlso sender.Text <> "System.Data.DataRowView" AndAlso sender.Text.Replace(" ", "") <> "" Then
            LB_Search.Visible = True
            ' Places the list directly under whichever combo raised the event.
            LB_Search.Location = New Point(sender.Location.X, sender.Location.Y + sender.Size.Height)
            Dim dt As DataTable = sender.DataSource
            If dt IsNot Nothing Then
                Dim dtRes As DataTable
                ' Lists with a "Name" column filter and display by it; other sources fall back to
                ' the contractor column.
                If dt.Columns.Contains("Name") Then
                    dtRes = ConvertToTable(dt, "Name", sender.Text)
                    LB_Search.DisplayMember = "Name"
                Else
                    dtRes = ConvertToTable(dt, ContractDBModel.Contractor, sender.Text)
                    LB_Search.DisplayMember = ContractDBModel.Contractor
                End If
                LB_Search.DataSource = dtRes
                ' More than 20 matches caps the height at 20 rows; otherwise each row gets 6 extra
                ' pixels, so 5 rows at ItemHeight 13 give 95.
                If dtRes.Rows.Count > 20 Then
                    LB_Search.Height = 20 * LB_Search.ItemHeight
                Else
                    LB_Search.Height = dtRes.Rows.Count * (LB_Search.ItemHeight + 6)
                End If
                ' 100 pixels wider than the combo, and zero matches give a height of zero.
                LB_Search.Width = sender.Width + 100
            End If
        Else
            LB_Search.Visible = False
        End If
    End Sub

End Class
End Namespace
