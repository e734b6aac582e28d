' Event handlers for the add-customer form's fields, most of which look for existing customers
' that match what was typed. Each lookup builds a WHERE clause for
' AddCustomersRecCls.FindCustomers and, except for the live name suggestions, leaves out the
' customer being edited with Customers.Code <> CustomerCode. A single match can be loaded through
' LoadCustomer after a yes/no question. Several matches are shown in the SearchCustomer dialog,
' and the row the user picks (its ro) is then loaded. The full-name box drives the LB_FullNames
' suggestion list, controlled by FirstFullName and LastPartialName. Numeric boxes are limited to
' digits at the keyboard.
Imports System.ServiceModel

Namespace RenreNo
Partial Public Class AddCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When FullNameTxt.Text equals this value, typing does not reopen the suggestion list and
    ''' leaving the name box runs no duplicate search.
    ''' </summary>
    Dim LastPartialName As String

    ''' <summary>
    ''' Only while this is True can typing make the hidden suggestion list visible again.
    ''' </summary>
    Dim FirstFullName As Boolean

    ''' <summary>
    ''' Runs LoadLastCustomer each time any of the phone, mobile, postal code or email boxes gets
    ''' focus.
    ''' </summary>
    Private Sub PhoneTxt_GotFocus(sender As Object, e As EventArgs) Handles PhoneTxt.GotFocus, MobileTxt.GotFocus, PostalCodeTxt.GotFocus, Txt_Email.GotFocus
        Call LoadLastCustomer()
    End Sub

    Private Sub PhoneTxt_TextChanged(sender As TextBox, e As EventArgs)
        Call CheckPhoneNumbers()

    End Sub
    ''' <summary>
    ''' Despite its name, this handler is attached to FullNameTxt and hides the suggestion list when
    ''' the name box loses focus.
    ''' </summary>
    Private Sub PhoneTxt_LostFocus(sender As TextBox, e As EventArgs) Handles FullNameTxt.LostFocus
        LB_FullNames.Visible = False
    End Sub
    ''' <summary>
    ''' While the list is visible, each change queries customers whose Name contains the text and
    ''' binds the result, with Code as the value and Name as the display. Empty text hides the list
    ''' instead. While the list is hidden, a change only makes it visible, so the first query runs
    ''' on the next keystroke.
    ''' </summary>
    Private Sub FullNameTxt_TextChanged(sender As TextBox, e As EventArgs) Handles FullNameTxt.TextChanged
        If LB_FullNames.Visible Then
            Dim tb As DataTable
            ' Seperator5 is removed, and single quotes are doubled so the text stays inside the
            ' SQL literal. For example, O'Neil becomes '%O''Neil%'.
            If sender.Text IsNot Nothing AndAlso sender.Text.Replace(Seperator5, "") <> "" Then
                tb = AddCustomersRecCls.FindCustomers("WHERE [Name] like '%" & sender.Text.Replace(Seperator5, "").Replace("'", "''") & "%'", True, True, True, 30UI, False, True)
            Else
                LB_FullNames.Visible = False
            End If
            LB_FullNames.DataSource = tb
            LB_FullNames.ValueMember = "Code"
            LB_FullNames.DisplayMember = "Name"
        ElseIf FirstFullName Then
            If sender.Name = FullNameTxt.Name AndAlso FullNameTxt.Text <> LastPartialName AndAlso FullNameTxt.Text.Replace(Seperator5, "") <> "" Then
                LB_FullNames.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking a cell in the delete column removes that row. Header clicks (RowIndex -1) and the
    ''' uncommitted new row are ignored because the new row cannot be removed.
    ''' </summary>
    Private Sub DGV1_CellClick(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVTels.CellClick
        If e.RowIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = DelCol.Name AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            sender.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub
    Private Sub DGV1_CellEndEdit(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVTels.CellEndEdit
        ' Only a committed row's telephone cell with non-empty text is checked. The match is exact
        ' against ZipCode, Phone or Mobile of other customers.
        If e.RowIndex > -1 AndAlso sender.Columns(e.ColumnIndex).Name = TelNumberCol.Name AndAlso Not sender.Rows(e.RowIndex).IsNewRow Then
            If sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot Nothing AndAlso sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString.Replace(Seperator5, "") <> "" Then


                Try
                    ' CLng serves as the numeric check. Text that is not a number throws, and the
                    ' Catch below clears the cell and shows an error.
                    Dim send As Long = CLng(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Dim TelNumber As String = CStr(sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    Dim dt As DataTable = AddCustomersRecCls.FindCustomers("WHERE (Customers.Code <> " & CustomerCode & ") AND ([ZipCode] = '" & TelNumber & "'or [Phone] = '" & TelNumber & "'or [Mobile] = '" & TelNumber & "')", True, True, True, 30UI, False, True)
                    ' A Nothing table together with a non-empty ErrorMessage means the query
                    ' failed. A table with zero rows does nothing.
                    If dt Is Nothing And ErrorMessage <> "" Then
                        MsgBox(ErrorMessage, MyMsgBoxStyle, MyMsgTitle)


                    ElseIf dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
                        Dim dr As MsgBoxResult = MsgBox("در سیستم مشتری با این شماره تماس وجود دارد." & Chr(13) & Chr(10) & dt.Rows(0)("Name") & Chr(13) & Chr(10) & " آیا میخواهید از اطلاعات مشتری پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                        If dr = MsgBoxResult.Yes Then
                            ' The edit is committed first, and LoadCustomer is queued with
                            ' BeginInvoke so it runs only after this CellEndEdit handler has
                            ' returned.
                            sender.EndEdit()
                            BeginInvoke(New MyLoadCustomer(AddressOf LoadCustomer), dt.Rows(0))

                        End If
                    ElseIf dt IsNot Nothing AndAlso dt.Rows.Count > 1 Then
                        Dim dr As MsgBoxResult = MsgBox("در سیستم چند مشتری با این شماره تماس وجود دارد. آیا میخواهید از اطلاعات یکی از مشتریان پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                        If dr = MsgBoxResult.Yes Then
                            ' Close makes sure the dialog is not already showing, because
                            ' ShowDialog fails on a visible form. Its grid is then bound to all
                            ' the matches.
                            With SearchCustomer
                                .Close()

                                .DGVCustomer.DataSource = dt

                                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                                    Dim done As Boolean = sender.EndEdit
                                    BeginInvoke(New MyLoadCustomer(AddressOf LoadCustomer), SearchCustomer.ro)
                                End If
                            End With
                        End If
                    End If
                Catch ex As Exception
                    sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
                    MsgBox("شماره تماس معتبر نمی‌باشد.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطای ورود اطلاعات")
                End Try

            End If
        End If
    End Sub

    ''' <summary>
    ''' Once the box holds two or more characters, the text with Seperator4 removed must parse as an
    ''' unsigned 64-bit number. It is then rewritten with digit grouping, so 12345 becomes 12,345
    ''' under a comma-grouping culture.
    ''' </summary>
    Private Sub Txt_ZipCode_TextChanged(sender As TextBox, e As EventArgs) Handles CourierCostTxt.TextChanged
        If sender.TextLength > 1 Then

            Dim Conv As Long
            Try
                Conv = CLng(Convert.ToUInt64(sender.Text.Replace(Seperator4, "")))


            Catch ex As Exception

                Dim dr As MsgBoxResult = MsgBox("ورود شما معتبر نیست.", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خطای ورود اطلاعات")
                ' Clearing the box raises TextChanged again, but the length test stops that second
                ' pass.
                sender.Text = ""
                Exit Sub
            End Try
            Dim curpos As Integer = sender.SelectionStart
            Dim textbeforchange As String = sender.Text.Replace(Seperator4, "")
            sender.Text = (CDbl(textbeforchange) * 1).ToString("#,##0")
            ' Assigning Text moves the caret, so it is put back at the end for further typing.
            sender.SelectionStart = sender.TextLength

        End If

    End Sub


    ''' <summary>
    ''' After the name is accepted, looks for other customers whose Name matches exactly, unless the
    ''' text equals LastPartialName. Unlike the grid handler, matches are loaded directly rather
    ''' than through BeginInvoke.
    ''' </summary>
    Private Sub FullNameTxt_Validated(sender As Object, e As EventArgs) Handles FullNameTxt.Validated
        If sender.Text IsNot Nothing AndAlso sender.Text.Replace(Seperator5, "") <> "" AndAlso LastPartialName <> FullNameTxt.Text Then
            Dim dt As DataTable = AddCustomersRecCls.FindCustomers("WHERE (Customers.Code <> " & CustomerCode & ") AND ([Name] = '" & sender.Text.Replace(Seperator5, "").Replace("'", "''") & "')", True, True, True, 30UI, False, True)
            If dt Is Nothing And ErrorMessage <> "" Then
                MsgBox(ErrorMessage, MyMsgBoxStyle, MyMsgTitle)


            ElseIf dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
                Dim dr As MsgBoxResult = MsgBox("در سیستم مشتری با این نام وجود دارد." & Chr(13) & Chr(10) & dt.Rows(0)("Name") & Chr(13) & Chr(10) & " آیا میخواهید از اطلاعات مشتری پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                If dr = MsgBoxResult.Yes Then
                    Call LoadCustomer(dt.Rows(0), "")
                End If
            ElseIf dt IsNot Nothing AndAlso dt.Rows.Count > 1 Then
                Dim dr As MsgBoxResult = MsgBox("در سیستم چند مشتری با این نام وجود دارد. آیا میخواهید از اطلاعات یکی از مشتریان پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                If dr = MsgBoxResult.Yes Then
                    With SearchCustomer
                        .Close()
                        .DGVCustomer.DataSource = dt
                        If .ShowDialog = Windows.Forms.DialogResult.OK Then
                            Call LoadCustomer(SearchCustomer.ro, "")
                        End If

                    End With

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' A search needs at least 11 characters in the mobile box and 5 in the phone or postal code
    ''' box. For example, 0912 typed as a mobile number triggers nothing. The match is a substring
    ''' LIKE on all three columns, so a postal code can also match a phone number.
    ''' </summary>
    Private Sub SearchCustomers(sender As TextBox, e As EventArgs) Handles PhoneTxt.Validated, MobileTxt.Validated, PostalCodeTxt.Validated
        Dim limit = If(sender.Name = MobileTxt.Name, 11, 5)
        If sender.Text IsNot Nothing AndAlso sender.Text.Replace(Seperator5, "") <> "" AndAlso sender.Text.Replace(Seperator5, "").Length >= limit Then
            ' Seperator5 is removed only for the length test. The query uses the raw text with its
            ' quotes doubled.
            Dim dt As DataTable = AddCustomersRecCls.FindCustomers("WHERE (Customers.Code <> " & CustomerCode & ") AND ([ZipCode] like '%" & sender.Text.Replace("'", "''") & "%'or [Phone] like '%" & sender.Text.Replace("'", "''") & "%'or [Mobile] like '%" & sender.Text.Replace("'", "''") & "%')", True, True, True, 30UI, False, True)
            If dt Is Nothing And ErrorMessage <> "" Then
                MsgBox(ErrorMessage, MyMsgBoxStyle, MyMsgTitle)


            ElseIf dt IsNot Nothing AndAlso dt.Rows.Count = 1 Then
                Dim dr As MsgBoxResult = MsgBox("در سیستم مشتری با این شماره تماس وجود دارد." & Chr(13) & Chr(10) & dt.Rows(0)("Name") & Chr(13) & Chr(10) & " آیا میخواهید از اطلاعات مشتری پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                If dr = MsgBoxResult.Yes Then
                    Call LoadCustomer(dt.Rows(0), "")
                End If
            ElseIf dt IsNot Nothing AndAlso dt.Rows.Count > 1 Then
                Dim dr As MsgBoxResult = MsgBox("در سیستم چند مشتری با این شماره تماس وجود دارد. آیا میخواهید از اطلاعات یکی از مشتریان پیشین استفاده کنید؟ ", MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRtlReading, "")
                If dr = MsgBoxResult.Yes Then
                    With SearchCustomer
                        .Close()
                        .DGVCustomer.DataSource = dt
                        If .ShowDialog = Windows.Forms.DialogResult.OK Then
                            Call LoadCustomer(SearchCustomer.ro, "")
                        End If
                    End With
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Keeps the shared numeric boxes to number characters and control keys such as Backspace.
    ''' Char.IsNumber also accepts non-Latin digits.
    ''' </summary>
    Private Sub TelNumberTxt_KeyPress(sender As TextBox, e As KeyPressEventArgs) Handles MobileTxt.KeyPress, PhoneTxt.KeyPress, PostalCodeTxt.KeyPress, NationalIDTxt.KeyPress, CourierCostTxt.KeyPress, Txt_InsuranceCode.KeyPress, Txt_SSN.KeyPress, Txt_SSN_SN.KeyPress
        If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then

            e.Handled = True
        End If
        If Char.IsLetter(e.KeyChar) Then

            e.Handled = True
        End If
    End Sub
End Class
End Namespace
