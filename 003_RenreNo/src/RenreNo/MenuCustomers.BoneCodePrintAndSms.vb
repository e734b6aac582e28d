' Handles three actions on the customer menu: printing the bone-code grid, sending an SMS to the
' customers ticked in one of three grids, and loading a spreadsheet or CSV file into the SMS grid.
' The SMS handler gathers phone numbers and names from the grid tied to the clicked button. It
' packs them with the message text into one semicolon-separated string and hands that string to a
' background thread kept in th. The import handler fills DGVSMS, which the second SMS button then
' reads.
Imports System.Threading
Imports System.Data.OleDb

Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the most recent sending thread. Each send replaces it without waiting for the earlier
    ''' thread to finish.
    ''' </summary>
    Private th As Thread

    Private Sub PrintBoneCodeButt_Click(sender As Object, e As EventArgs) Handles PrintBoneCodeButt.Click
        Try
            ' An empty grid shows a warning instead of printing.
            If DGVBoneCode.RowCount > 0 Then
                Dim printdgv As New LanviRa.PrintDGVCopy(My.Resources.Company, My.Resources.Company, My.Resources.Facture)
                printdgv.Logo = p.Logo

                printdgv.Facture_Ima = p.Facture_Ima
                printdgv.Facture_Ima_Off = p.Facture_Ima_Off

                printdgv.FastPrint = FastPrint


                ' The company name is added to the title only when a company is selected;
                ' otherwise the suffix is an empty string.
                printdgv.PrintTitle = My.Resources.Customers_Bonecode & (If(CBCompany.SelectedValue Is Nothing, "", CBCompany.Text))
                printdgv.PrintTheDataGridView(DGVBoneCode, Nothing)
            Else
                MsgBox(My.Resources.Material_Nothing_Selected, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading)
            End If
        Catch ee As Exception
            ShowError(ee, True)
        End Try
    End Sub

    Private Sub SendSMSButt_Click(sender As Button, e As EventArgs) Handles SendSMSButt.Click, SendSMSButt1.Click, SendSMSButt2.Click
        Dim PhoneList As New List(Of String)()
        Dim FullNameList As New List(Of String)()
        ' All three buttons share this handler, and the Name of the clicked button picks which
        ' grid is read.
        If sender.Name = SendSMSButt.Name Then
            For Each card As DataGridViewRow In DGVCustomer.Rows
                ' Rewrites the grid cell itself: a 10-character number starting with "5" gets the
                ' prefix "+30" and becomes 13 characters starting with "+305", so the check below
                ' accepts it.
                If card.Cells(MobileCol.Name).Value.ToString.Length = 10 Then
                    If card.Cells(MobileCol.Name).Value.ToString.Substring(0, 1) = "5" Then
                        card.Cells(MobileCol.Name).Value = "+30" & card.Cells(MobileCol.Name).Value
                    End If

                End If
                ' The select cell is tested against DBNull before CBool, because CBool throws on
                ' DBNull. Only 11-character numbers starting with "69" and 13-character numbers
                ' starting with "+305" are collected here.
                If card.Cells(SelectCol.Name).Value IsNot DBNull.Value AndAlso CBool(card.Cells(SelectCol.Name).Value) AndAlso card.Cells(MobileCol.Name).Value IsNot DBNull.Value AndAlso ((card.Cells(MobileCol.Name).Value.ToString.Length = 11 AndAlso card.Cells(MobileCol.Name).Value.ToString.Substring(0, 2) = "69") OrElse (card.Cells(MobileCol.Name).Value.ToString.Length = 13 AndAlso card.Cells(MobileCol.Name).Value.ToString.StartsWith("+305"))) Then
                    ' For this grid, exactly one name is added for each phone added, using an
                    ' empty string when the name is missing.
                    PhoneList.Add(card.Cells(MobileCol.Name).Value)
                    If card.Cells(FullNameCol.Name).Value IsNot Nothing AndAlso card.Cells(FullNameCol.Name).Value IsNot DBNull.Value Then
                        FullNameList.Add(card.Cells(FullNameCol.Name).Value)
                    Else
                        FullNameList.Add("")
                    End If

                End If
            Next

        ElseIf sender.Name = SendSMSButt1.Name Then


            For Each card As DataGridViewRow In DGVSMS.Rows
                ' The new-row placeholder has empty cells, so it is skipped.
                If card.IsNewRow Then Continue For
                ' CBool of Nothing gives False, so a row whose select cell is empty is not
                ' counted. Unlike the first grid, the "+30" prefix goes only onto the copy in the
                ' list and the cell is left unchanged.
                If card.Cells(MobileCol4.Name).Value IsNot Nothing AndAlso CBool(card.Cells(SelectCol4.Name).Value) AndAlso card.Cells(MobileCol4.Name).Value IsNot DBNull.Value Then
                    If (card.Cells(MobileCol4.Name).Value.ToString.Length = 11 AndAlso card.Cells(MobileCol4.Name).Value.ToString.Substring(0, 2) = "69") Then
                        PhoneList.Add(card.Cells(MobileCol4.Name).Value)

                    ElseIf card.Cells(MobileCol4.Name).Value.ToString.Length = 10 Then
                        If card.Cells(MobileCol4.Name).Value.ToString.Substring(0, 1) = "5" Then
                            PhoneList.Add("+30" & card.Cells(MobileCol4.Name).Value)
                        End If

                    End If
                    If card.Cells(FullNameCol4.Name).Value IsNot Nothing AndAlso card.Cells(FullNameCol4.Name).Value IsNot DBNull.Value Then
                        FullNameList.Add(card.Cells(FullNameCol4.Name).Value)
                    Else
                        FullNameList.Add("")
                    End If


                End If
            Next
        ElseIf sender.Name = SendSMSButt2.Name Then

            For Each card As DataGridViewRow In DGVCustomerReport.Rows
                If card.IsNewRow Then Continue For
                If card.Cells(MobileColReport.Name).Value IsNot Nothing AndAlso CBool(card.Cells(SelectColReport.Name).Value) AndAlso card.Cells(MobileColReport.Name).Value IsNot DBNull.Value Then
                    If (card.Cells(MobileColReport.Name).Value.ToString.Length = 11 AndAlso card.Cells(MobileColReport.Name).Value.ToString.Substring(0, 2) = "69") Then
                        PhoneList.Add(card.Cells(MobileColReport.Name).Value)

                    ElseIf card.Cells(MobileColReport.Name).Value.ToString.Length = 10 Then
                        If card.Cells(MobileColReport.Name).Value.ToString.Substring(0, 1) = "5" Then
                            PhoneList.Add("+30" & card.Cells(MobileColReport.Name).Value)
                        End If

                    End If
                    If card.Cells(FullNameColReport.Name).Value IsNot Nothing AndAlso card.Cells(FullNameColReport.Name).Value IsNot DBNull.Value Then
                        FullNameList.Add(card.Cells(FullNameColReport.Name).Value)
                    Else
                        FullNameList.Add("")
                    End If


                End If
            Next
        End If
        ' With no usable numbers, the handler warns and returns before the message dialog opens.
        If PhoneList.Count = 0 Then
            MsgBox(My.Resources.SMS_No_Customer_Selected, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading)
            Exit Sub
        End If

        ' The same SMSForm instance is closed and set up again on each send, with a multiline box
        ' of up to 500 characters and the full-name button shown.
        SMSForm.Close()
        SMSForm.Text = ""
        SMSForm.InputLb.Text = My.Resources.Send_SMS_Message_To_Customers
        SMSForm.InputTxt.MaxLength = 500
        SMSForm.InputTxt.Multiline = True
        SMSForm.InputTxt.Height = 120
        SMSForm.Height = 250
        SMSForm.Butt_FullNameAdd.Visible = True
        ' Nothing is sent unless the dialog returns OK.
        If SMSForm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim NEWtxt As String = SMSForm.InputTxt.Text

            ' A single recipient goes to SendSingleSMS, and more than one goes to SendSMS; both
            ' receive the same packed string.
            If PhoneList.Count = 1 Then
                th = New Thread(AddressOf SendSingleSMS)
            Else
                th = New Thread(AddressOf SendSMS)
            End If
            ' Packs three fields into one string: the phones joined by ", ", then the message with
            ' {FULLNAME} replaced by p.SmsFullName (empty when Nothing), then the names joined by
            ' ", ". For example, phones A and B with the message "Hi {FULLNAME}" give "A, B;Hi
            ' X;nA, nB".
            th.Start(String.Join(", ", PhoneList.ToArray()) + ";" + NEWtxt.Replace("{FULLNAME}", If(p.SmsFullName Is Nothing, "", p.SmsFullName)) + ";" + String.Join(", ", FullNameList.ToArray()))

        End If
    End Sub


    Private Sub ImportFileButt1_Click(sender As Object, e As EventArgs) Handles ImportFileButt1.Click
        Dim dialog As New OpenFileDialog
        dialog.Filter = "EXCEL Files (*.XLS)|*.XLS|EXCEL Files (*.XLSx)|*.XLSx|EXCEL Files (*.CSV)|*.CSV"
        ' Index 3 preselects the CSV filter.
        dialog.FilterIndex = 3
        dialog.RestoreDirectory = True

        If dialog.ShowDialog() = DialogResult.OK Then
            Dim dt As New DataTable
            ' For a CSV file this holds the bare file name, which the text driver uses as a table
            ' name. For Excel files it is Nothing, so the sheet names come from the schema.
            Dim csvTable As String = If(System.IO.Path.GetExtension(dialog.FileName).Equals(".csv", StringComparison.OrdinalIgnoreCase), System.IO.Path.GetFileName(dialog.FileName), Nothing)
            ' Excel files are opened directly, with HDR=YES treating the first row as headers and
            ' IMEX=1 reading mixed columns as text. For CSV, the data source is the containing
            ' folder, because the text driver treats each file in it as a table.
            Dim conn = New OleDbConnection(If(csvTable Is Nothing, "provider=Microsoft.ACE.OLEDB.12.0;data source=" & dialog.FileName & ";Extended Properties=""Excel 12.0;HDR=YES;IMEX=1;""", "provider=Microsoft.ACE.OLEDB.12.0;data source=" & System.IO.Path.GetDirectoryName(dialog.FileName) & ";Extended Properties=""text;HDR=YES;FMT=Delimited;"""))
            Try
                conn.Open()
            Catch ex As Exception
                MsgBox(My.Resources.Import_Declare_Invoice_Parse_Excel_For_Items_Fail, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading)
                Exit Sub
            End Try


            ' Only the first table that fills without error is loaded, because of the Exit For
            ' after Fill. For CSV, every schema row maps to the same file name.
            For Each schemaRow As DataRow In conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New [Object]() {Nothing, Nothing, Nothing, "TABLE"}).Rows
                Dim tableName As String = If(csvTable, schemaRow("TABLE_NAME").ToString())
                ' Skips the hidden table that Excel's AutoFilter creates, so the real sheet is
                ' read instead.
                If Not tableName.EndsWith("_xlnm#_FilterDatabase") Then
                    Try
                        ' A "]" in the table name is doubled so the bracketed identifier stays
                        ' valid.
                        Dim da = New OleDbDataAdapter("SELECT * FROM [" & tableName.Replace("]", "]]") & "]", conn)
                        da.Fill(dt)
                        Exit For
                    Catch ex As Exception
                        Dim res = MsgBox(My.Resources.Import_Declare_Invoice_Parse_Excel_For_Items_Fail, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading)
                        ' The connection is disposed on this early exit as well as after the loop.
                        conn.Dispose()
                        Exit Sub
                    End Try
                End If

            Next
            conn.Dispose()

            ' A file with no data rows warns the user and leaves DGVSMS unchanged.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Dim res = MsgBox(My.Resources.Nothing_Selected, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading)
                Exit Sub
            End If

            ' Replaces whatever DGVSMS showed with the imported table.
            DGVSMS.DataSource = dt

            DGVSMS.Refresh()

        End If
    End Sub

End Class
End Namespace
