' Exports the selected facture's header fields and item grid to a tab-separated file, and handles
' two form actions: opening the order-history window and editing date text boxes. The export
' builds one text buffer from the header fields, adds the visible grid column titles, then writes
' one line per grid row. The history handler maps FactoreTypeID to a SelectedOrder.Facture_Type
' before showing that form modally. The date handler reuses the shared theInputBox form as a
' day/month/year picker and checks the chosen yyyymmdd number against FactureDate and the paired
' contract date.
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    Private Sub Butt_Excel_Export_Click(sender As Object, e As EventArgs) Handles Butt_Excel_Export.Click
        Dim DataText As String = ""
        Dim tmpStr As String = ""
        Try
            Dim grd As DataGridView = DGV_SelectedStuffs
            ' Types 14 and 16 write only the consumer as the facture party; all other types write
            ' the detail account as the party and the consumer as the creditor line.
            If FactoreTypeID = 14 Or FactoreTypeID = 16 Then
                If CB_ConsumerID.SelectedItem IsNot Nothing Then DataText &= vbTab & "طرف الفاتورة" & vbTab & CB_ConsumerID.SelectedItem(0) & vbCrLf
            Else
                If CBDetailAccountFacture.SelectedItem IsNot Nothing Then DataText &= vbTab & "طرف الفاتورة" & vbTab & CBDetailAccountFacture.SelectedItem(0) & vbCrLf
                If CB_ConsumerID.SelectedItem IsNot Nothing Then DataText &= vbTab & "الجهة الدائنة" & vbTab & CB_ConsumerID.SelectedItem(0) & vbCrLf
            End If
            If CBFactoreType.SelectedItem IsNot Nothing Then DataText = DataText & vbTab & "نوع الفاتورة" & vbTab & CBFactoreType.Text & vbCrLf
            If FactureNumberYearTxt.Text IsNot Nothing Then DataText = DataText & vbTab & "الرقم" & vbTab & FactureNumberYearTxt.Text & vbCrLf
            If DesTxt.Text IsNot Nothing Then DataText = DataText & vbTab & "ملاحظات" & vbTab & DesTxt.Text & vbCrLf


            Dim sfd As New SaveFileDialog
            sfd.Filter = "ملفات تنسيق Excel (*.xls)|*.xls"

            If sfd.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The file is opened for overwrite (append = False) in UTF-16. It is plain
                ' tab-separated text under an .xls name, which Excel opens as a sheet.
                Using sw As New IO.StreamWriter(sfd.FileName, False, System.Text.Encoding.Unicode)
                For i As Integer = 0 To grd.Columns.Count - 1
                    ' Hidden columns and button columns are skipped here and in the row loop below
                    ' with the same test, so header cells and data cells stay aligned.
                    If grd.Columns(i).Visible AndAlso TryCast(grd.Columns(i), System.Windows.Forms.DataGridViewButtonColumn) Is Nothing Then
                        tmpStr = grd.Columns(i).HeaderText
                        If i <> grd.Columns.Count - 1 Then
                            DataText &= (tmpStr & vbTab)
                        Else
                            DataText &= (tmpStr)
                        End If
                    End If
                Next
                ' The first write holds the header block, whose lines each end in vbCrLf, followed
                ' by the column-title row.
                sw.WriteLine(DataText)
                DataText = ""
                For j As Integer = 0 To grd.Rows.Count - 1
                    For i As Integer = 0 To grd.Columns.Count - 1
                        If grd.Columns(i).Visible AndAlso TryCast(grd.Columns(i), System.Windows.Forms.DataGridViewButtonColumn) Is Nothing Then
                            ' DBNull cells export as empty fields.
                            If Not TypeOf grd.Item(i, j).Value Is DBNull Then
                                Try
                                    tmpStr = ""
                                    If Not grd.Item(i, j).FormattedValue Is DBNull.Value AndAlso grd.Item(i, j).FormattedValue.ToString <> "" Then
                                        ' Line breaks are removed and tabs become spaces so each
                                        ' grid row stays one line and keeps its field count.
                                        tmpStr = grd.Item(i, j).FormattedValue.ToString().Replace(vbCr, "").Replace(vbLf, "").Replace(vbTab, " ").Replace(vbCrLf, " ")
                                    End If
                                Catch ex As Exception
                                    ' If formatting fails, the error is logged and tmpStr keeps
                                    ' the empty value set just above.
                                    ExceptionHandel(ex, True)
                                End Try
                            Else
                                tmpStr = ""
                            End If

                            If i <> grd.Columns.Count - 1 Then
                                DataText += tmpStr & vbTab
                            Else
                                DataText += tmpStr
                            End If
                        End If
                    Next
                    sw.WriteLine(DataText)
                    DataText = ""
                Next
                sw.Close()
                End Using
                Dim msgboxR As MsgBoxResult = MsgBox("تم التصدير لتنسيق Excel بنجاح", vbMsgBoxRight + vbMsgBoxRtlReading, "معلومة")
            End If

        Catch ex As Exception
            ' A file-in-use error is replaced with a localized message before it is logged and
            ' shown.
            If ex.Message.Contains("used by another process") Then
                ex = New Exception("الملف مستخدم من عملية أخرى")
            End If

            ExceptionHandel(ex, False)
            Dim msgboxR As MsgBoxResult = MsgBox("اسم الخطأ : " & ex.ToString(), MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
        Finally
            FileClose(1)
        End Try
    End Sub

    Private Sub History_Click(sender As Object, e As EventArgs) Handles Butt_History.Click
        ' Any open instance is closed first, so the new title, OrderID and type apply when the
        ' dialog is shown again.
        SelectedOrder.Close()
        SelectedOrder.Text = "الامر الرقم " & FactureNumberYearTxt.Text
        SelectedOrder.OrderID = ro("معرف عملية تسوية")
        ' Each type ID picks the first matching branch. IDs not listed leave theFacture_Type as it
        ' was.
        If FactoreTypeID = 1 Or FactoreTypeID = 6 Or FactoreTypeID = 3 Or FactoreTypeID = 11 Or FactoreTypeID = 13 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Purchase
        ElseIf FactoreTypeID = 2 Or FactoreTypeID = 6 Or FactoreTypeID = 4 Or FactoreTypeID = 10 Or FactoreTypeID = 12 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Order
        ElseIf FactoreTypeID = 5 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Waste
        ElseIf FactoreTypeID = 14 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Invoice
        ElseIf FactoreTypeID = 15 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.OfficialInvoice
        ElseIf FactoreTypeID = 16 Then
            SelectedOrder.theFacture_Type = SelectedOrder.Facture_Type.Contract
        End If
        SelectedOrder.ShowDialog()
    End Sub

    Private Sub Controls_Change_Text(sender As TextBox, e As EventArgs) Handles Txt_EstablishmentDate.Click, Txt_EstablishmentDatePredection.Click, Txt_FactureDate.Click, Txt_SendDatePredection.Click
        ' The shared input form is closed and reconfigured as a date picker: bank and text inputs
        ' are hidden and the day/month/year combos are shown.
        theInputBox.Close()
        With theInputBox
            ' For type 16 the year after the last listed year is appended, so a contract can be
            ' dated into the next year.
            If FactoreTypeID = 16 Then .CB_Initial_Year.Items.Add(.CB_Initial_Year.Items(.CB_Initial_Year.Items().Count - 1) + 1)
            .Text = "تغيير التاريخ"
            .Label23.Visible = False
            .Label24.Visible = True
            .LbBankID.Visible = False
            .Panel_Date.Visible = True
            .CB_Initial_Day.Visible = True
            .CB_Initial_Month.Visible = True
            .CB_Initial_Year.Visible = True
            If FactoreTypeID = 16 Then .CB_Initial_Year.Enabled = True Else .CB_Initial_Year.Enabled = False
            ' FactureDate is held as yyyymmdd, so integer division gives the year, e.g. 14450307 \
            ' 10000 = 1445.
            .CB_Initial_Year.SelectedItem = FactureDate \ 10000
            .CBBankID.Visible = False
            .InputTxt.Visible = False
            ' Box text of more than 7 characters, with slashes removed, becomes the default.
            ' Otherwise FactureDate is used.
            .Defualt_Date = If(sender.Text.Length > 7, sender.Text.Replace("/", ""), FactureDate)
            .InputLb.Text = "اختر التاريخ الجديد"
        End With
        Dim NewDate As Integer
        ' The dialog reopens after each rejected choice and ends only on a valid date or when the
        ' user cancels.
        Do While theInputBox.ShowDialog() = DialogResult.OK
            Dim stryear As String = theInputBox.CB_Initial_Year.SelectedItem
            If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                ' The year, month and day items are joined as text and converted to Integer. If
                ' month and day are two-digit, 1445, 03 and 07 give 14450307, which compares in
                ' date order.
                NewDate = theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem & theInputBox.CB_Initial_Day.SelectedItem
                ' Every date except the facture date itself must not be earlier than FactureDate.
                If sender.Name <> Me.Txt_FactureDate.Name AndAlso NewDate < FactureDate Then
                    Dim msgboxR As MsgBoxResult = MsgBox("لا يمكن الاشارة الى تاريخ هجري غير صحيح", MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                    Continue Do
                ElseIf FactoreTypeID = 16 AndAlso sender.Name = Me.Txt_EstablishmentDatePredection.Name AndAlso IsNumeric(Me.Txt_EstablishmentDate.Text.Replace("/", "")) AndAlso CDbl(Me.Txt_EstablishmentDate.Text.Replace("/", "")) > NewDate Then
                    Dim msgboxR As MsgBoxResult = MsgBox("لا يمكن الاشارة الى تاريخ ابرام غير صحيح", MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                    Continue Do
                ElseIf FactoreTypeID = 16 AndAlso sender.Name = Me.Txt_EstablishmentDate.Name AndAlso IsNumeric(Me.Txt_EstablishmentDatePredection.Text.Replace("/", "")) AndAlso CDbl(Me.Txt_EstablishmentDatePredection.Text.Replace("/", "")) < NewDate Then
                    Dim msgboxR As MsgBoxResult = MsgBox("لا يمكن الاشارة الى تاريخ تنفيذ غير صحيح", MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
                    Continue Do
                Else
                    ' The "d" format of an Integer gives plain digits, so the box receives e.g.
                    ' 14450307 with no slashes.
                    sender.Text = NewDate.ToString("d")
                    Exit Do
                End If
            End If
            ' Reached only when the month or day is not numeric. The loop then shows the dialog
            ' again.
            MsgBox("لم يتم تحديد التاريخ الهجري", MsgBoxStyle.Critical + MsgBoxStyle.Question + vbMsgBoxRight + vbMsgBoxRtlReading, "تنبيه")
        Loop
    End Sub

End Class
End Namespace
