' Code behind part of an accounting form, covering four tasks: picking a fiscal year in a shared
' input dialog, filling a treasury grid row with a bank account chosen from a popup menu, choosing
' a key file and checking fields before requesting a token, and exporting query results to a text
' file. Dates are yyyymmdd integers and year-months are yyyymm integers. The year picker writes
' SelectedDate, Initial_YearMonth and Final_YearMonth, then redisplays the year and reloads every
' table. The payment-type handler builds menu items whose clicks reach CM_Treasury_DGV_OnClick,
' carrying the grid row index in Name and the account ID in Tag.
Imports System.IO

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True each time the year dialog returns OK, even when the year is then rejected.
    ''' </summary>
    Dim IsDateDateChange As Boolean
    ''' <summary>
    ''' Months added to the picked year to form Initial_YearMonth and Final_YearMonth.
    ''' </summary>
    Dim Initial_Month As Short
    Dim Final_Month As Short
    ''' <summary>
    ''' Holds the file chosen in Butt_SelectPrivateKeyPath_Click, and keeps its old value if that
    ''' dialog is cancelled.
    ''' </summary>
    Dim ClientFilePath As String

#Region "Custom Element Click (MsgBox CM ToolStrip GridView GridView_CM           CheckCheckBox            ToolStripMenu)"

#Region "Sub"

    ''' <summary>
    ''' Reuses theInputBox with only the year combo showing. It loops until a year is accepted or
    ''' the dialog closes without OK.
    ''' </summary>
    Private Sub Butt_EditDate_Click(sender As Object, e As EventArgs)

        theInputBox.Close()
        With theInputBox
            .Text = Lng_DictionaryMng(105)

            .Label23.Visible = False
            .Label24.Visible = False

            .LbBankID.Visible = False

            .Panel_Date.Visible = True

            .CB_Initial_Day.Visible = False
            .CB_Initial_Month.Visible = False
            .CB_Initial_Year.Visible = True

            If _ClientSetting.RightToLeft Then
                .CB_Initial_Year.RightToLeft = Windows.Forms.RightToLeft.Yes
            End If
            If Not _ClientSetting.RightToLeft Then
                .CB_Initial_Year.RightToLeft = Windows.Forms.RightToLeft.No
            End If


            .CBBankID.Visible = False
            .InputTxt.Visible = False
            ' Wide_Date 0 means no year is stored yet, so today's year is preselected. Integer
            ' division drops month and day, so 20240315 \ 10000 = 2024.
            If _ClientSetting.Wide_Date = 0 Then
                .CB_Initial_Year.SelectedItem = Today_Date \ 10000
            Else
                .CB_Initial_Year.SelectedItem = SelectedDate \ 10000

                .Defualt_Date = SelectedDate
            End If

            .InputLb.Text = Lng_DictionaryMng(46) & getresstr(135191)

            If _ClientSetting.RightToLeft Then
                .InputLb.RightToLeft = Windows.Forms.RightToLeft.Yes
            End If
            If Not _ClientSetting.RightToLeft Then
                .InputLb.RightToLeft = Windows.Forms.RightToLeft.No
            End If

        End With

        ' After a rejected year, the warning is shown and the dialog opens again.
        Do While theInputBox.ShowDialog() = Windows.Forms.DialogResult.OK
            IsDateDateChange = True
            ' SelectedDate is reset to today before the checks below compare against it.
            SelectedDate = Today_Date
            ' The setting takes the picked year only once that year is accepted.

            If theInputBox.CB_Initial_Year.SelectedItem = SelectedDate \ 10000 Then
                ' Picking the current year stores it and leaves without rebuilding the range or
                ' reloading tables.
                _ClientSetting.Wide_Date = theInputBox.CB_Initial_Year.SelectedItem
                Exit Do
            End If

            ' Floating division keeps the fraction, so for 20240315 the bound is 2024.0315. Any
            ' earlier year passes, and later years fall through to the warning.
            If theInputBox.CB_Initial_Year.SelectedItem < Today_Date / 10000.0 Then
                Dim temppp As Integer = theInputBox.CB_Initial_Year.SelectedItem
                _ClientSetting.Wide_Date = theInputBox.CB_Initial_Year.SelectedItem
                If theInputBox.CB_Initial_Year.SelectedItem = Today_Date / 10000.0 Then
                    SelectedDate = theInputBox.CB_Initial_Year.SelectedItem * Today_Date
                Else

                    ' Year times 100 plus month. With the picked year 2024 and Initial_Month 1
                    ' this gives 2024 * 100 + 1 = 202401.
                    Initial_YearMonth = (temppp * 100) + Initial_Month
                    ' Built the same way as Initial_YearMonth, from Final_Month.
                    Final_YearMonth = (temppp * 100) + Final_Month

                    ' The last day is added to yyyymm00: months 1 to 6 add 31, months 7 to 11 add
                    ' 30, and month 12 adds 29. For 202303 this gives 20230300 + 31 = 20230331.
                    SelectedDate = Final_YearMonth * 100
                    If Final_YearMonth Mod 100 < 12 Then
                        If Final_YearMonth Mod 100 < 7 Then
                            SelectedDate += 31
                        Else
                            SelectedDate += 30
                        End If
                    Else
                        SelectedDate = SelectedDate + 29
                    End If

                End If

                Display_Wide_Date()

                ' Every table is reloaded so it reflects the new date range.
                Refresh_AllTable(Me, Nothing)

                Exit Do
            Else
                ' A later year is refused. The loop then shows the dialog again.
                If _ClientSetting.RightToLeft Then
                    Dim Result As MsgBoxResult = MsgBox(Lng_DictionaryMng(45), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lng_DictionaryMng(102))
                End If
                If Not _ClientSetting.RightToLeft Then
                    Dim Result As MsgBoxResult = MsgBox(Lng_DictionaryMng(45), MsgBoxStyle.Exclamation, Lng_DictionaryMng(102))
                End If
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Click target for the items built in CB_PaymentType_SelectedIndexChanged. The item's Name is
    ''' the grid row index and its Tag is the account ID, which is written into that row's
    ''' AccountIDCol cell.
    ''' </summary>
    Private Sub CM_Treasury_DGV_OnClick(sender As ToolStripMenuItem, e As EventArgs)

        Dim AccountID As Integer = sender.Tag
        Dim Payment As New Payment
        Dim Description As String = Nothing

        DGV_Treasury.Rows(sender.Name).Cells(AccountIDCol.Name).Value = sender.Tag

    End Sub


    Private Sub Butt_SelectPrivateKeyPath_Click(sender As Object, e As EventArgs) Handles Butt_SelectPrivateKeyPath.Click
        Dim openFileDB As New OpenFileDialog()
        openFileDB.Filter = getresstr(509851)
        If openFileDB.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ClientFilePath = openFileDB.FileName
        End If
    End Sub


    ''' <summary>
    ''' Stops at the first empty field with a message. Only when both fields are filled does it
    ''' request a token, using a path built from the current directory plus a resource string.
    ''' </summary>
    Private Sub Butt_ConnectionTest_Click(sender As Object, e As EventArgs) Handles Butt_ConnectionTest.Click
        If Lb_PrivateKeyPath.Text Is Nothing OrElse Lb_PrivateKeyPath.Text = "" Then
            Dim rslt As DialogResult = MessageBox.Show(getresstr(509898), getresstr(3478))
            Return
        End If
        If Txt_ClientID.Text Is Nothing OrElse Txt_ClientID.Text = "" Then
            MessageBox.Show(getresstr(509979), getresstr(3478))
            Return
        End If

        txGetEInvoiceToken(Directory.GetCurrentDirectory() & getresstr(510040))

    End Sub


    ''' <summary>
    ''' Shared by two buttons. The sender's name picks the header line and the query, and each grid
    ''' row becomes one line of Unicode text.
    ''' </summary>
    Private Sub Butt_ExportExcel_Click(sender As Button, e As EventArgs) Handles Butt_ExportExcelCoding.Click, Butt_ExportExcelDetailAccount.Click
        Dim saveDB As New SaveFileDialog()
        saveDB.Filter = getresstr(84779)
        If saveDB.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim OutputFile As StreamWriter = Nothing
            Try

                ' False overwrites any existing file instead of appending to it.
                OutputFile = New StreamWriter(saveDB.FileName, False, System.Text.Encoding.Unicode)


                Dim New_Datagridview As New DataGridView
                Dim Form_Report As New Form()

                Form_Report = New Form
                ' Placing the grid on a form gives it a binding context, which it needs before it
                ' creates rows from DataSource. The form is never shown.
                Form_Report.Controls.Add(New_Datagridview)

                Dim tempstr As String = ""
                Dim tempcell As String

                Dim datatable As New DataTable
                If sender.Name = Butt_ExportExcelDetailAccount.Name Then
                    OutputFile.WriteLine(getresstr(510065))

                    datatable = Select_String_Query(getresstr(510080), True, True, True, 30, False, True)
                ElseIf sender.Name = Butt_ExportExcelCoding.Name Then
                    OutputFile.WriteLine(getresstr(510296))

                    datatable = Select_String_Query(getresstr(510307), True, True, True, 30, False, True)
                End If
                ' Renaming the first two columns requires each query to return at least two
                ' columns.
                datatable.Columns(0).ColumnName = getresstr(28790)
                datatable.Columns(1).ColumnName = getresstr(146981)
                New_Datagridview.DataSource = datatable
                tempstr = ""

                ' The placeholder new row and hidden columns are skipped, so only data cells are
                ' written.
                For jcq As Integer = 0 To New_Datagridview.Rows.Count - 1 'Rows
                    If New_Datagridview.Rows(jcq).IsNewRow = True Then Continue For
                    For mcq As Integer = 0 To New_Datagridview.Columns.Count - 1 'Columns
                        If New_Datagridview.Columns(mcq).Visible = False Then Continue For
                        tempcell = ""

                        If Not New_Datagridview.Item(mcq, jcq).Value Is DBNull.Value Then
                            Try
                                ' The Replace calls run left to right, so text produced by one
                                ' call can be changed again by a later one.
                                If New_Datagridview.Item(mcq, jcq).FormattedValue IsNot DBNull.Value AndAlso Not New_Datagridview.Item(mcq, jcq).FormattedValue.ToString = "" Then
                                    tempcell = New_Datagridview.Item(mcq, jcq).FormattedValue.ToString.Replace(getresstr(3485), "").Replace(getresstr(70375), getresstr(3402)).Replace(getresstr(85035), getresstr(70375)).Replace(getresstr(85032), getresstr(3402))
                                End If
                            Catch ex As Exception
                                ' A formatting error is reported and the cell stays empty, and the
                                ' row still gets written.
                                ChooseComment(ex, True)
                            End Try
                        Else
                            tempcell = ""
                        End If

                        tempstr &= tempcell
                        ' The separator follows every column except the last index, so a line
                        ' never ends with one when the last column is visible.
                        If mcq <> New_Datagridview.Columns.Count - 1 Then tempstr &= getresstr(70375)
                    Next
                    OutputFile.WriteLine(tempstr)
                    tempstr = ""

                Next


                ' The writer is closed first so the content is flushed before the file is opened
                ' in its associated program.
                OutputFile.Close()
                Dim Output_mbox As MsgBoxResult = MsgBox(getresstr(85038), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getresstr(85057))
                Dim Shell_ As Process = Process.Start(saveDB.FileName)

            Catch ex As Exception
                ' Closing here releases the file handle even after a failure. A known message text
                ' is swapped for a clearer exception before it is reported.
                If OutputFile IsNot Nothing Then OutputFile.Close()

                If ex.Message.Contains(getresstr(85066)) Then
                    ex = New Exception(getresstr(85125))
                End If
                ChooseComment(ex, False)


                Dim mbox As MsgBoxResult = MsgBox(getresstr(85230) & ex.ToString, MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, getresstr(3478))
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only BankTransfer builds a menu, holding one item per account row returned by the query. The
    ''' menu pops up beside the combo box.
    ''' </summary>
    Private Sub CB_PaymentType_SelectedIndexChanged(sender As ComboBox, e As EventArgs)
        If sender.SelectedValue = PaymentType.BankTransfer Then
            Dim AccountsContextMenu As New ContextMenuStrip
            AccountsContextMenu.AutoClose = True


            Dim NamesDataTable As DataTable = Select_String_Query(getresstr(510398) & BankAccounts & getresstr(510864), True, True, True, 30, False, True)

            ' The upper bound is Rows.Count - 1, so an empty result gives a zero-length array and
            ' an empty menu.
            Dim NamesList(NamesDataTable.Rows.Count - 1) As Account_Name_Type
            For iwq = 0 To NamesDataTable.Rows.Count - 1 'Rows

                Dim CDR As DataRow = NamesDataTable.Rows(iwq)

                NamesList(iwq).ID = CDR(getresstr(25450))
                NamesList(iwq).Name = CDR(getresstr(10565))

                ' DBNull values default to False or 0 so the assignments don't fail.
                NamesList(iwq).IsParent = If(CDR(getresstr(268978)) Is DBNull.Value, False, CDR(getresstr(268978)))
                NamesList(iwq).RecordActionHistory = If(CDR(getresstr(269003)) Is DBNull.Value, False, CDR(getresstr(269003)))
                NamesList(iwq).RecordStatus = If(CDR(getresstr(269022)) Is DBNull.Value, 0, CDR(getresstr(269022)))
                NamesList(iwq).ParentID = If(CDR(getresstr(104064)) Is DBNull.Value, 0, CDR(getresstr(104064)))

                NamesList(iwq).LevelsRank = If(CDR(getresstr(269049)) Is DBNull.Value, 0, CDR(getresstr(269049)))
            Next

            For Each Item As Account_Name_Type In NamesList

                Dim toolStripMenuItem1 As ToolStripItem = AccountsContextMenu.Items.Add(Item.Name)
                ' The current row index is stored as the item name, and the click handler turns it
                ' back into a row index.
                toolStripMenuItem1.Name = DGV_Treasury.CurrentCell.RowIndex
                toolStripMenuItem1.Tag = Item.ID
                AddHandler toolStripMenuItem1.Click, AddressOf CM_Treasury_DGV_OnClick

            Next

            ' Sums the widths of visible columns up to and including TreasuryStatusIDCol. With
            ' widths 100 and 80 and a combo width of 120, x = 120 - 180 = -60.
            Dim total_width As Integer
            For Each column As DataGridViewColumn In DGV_Treasury.Columns
                If column.Visible Then
                    total_width += column.Width
                End If
                If column.Name = TreasuryStatusIDCol.Name Then
                    Exit For
                End If
            Next

            AccountsContextMenu.Show(sender, New Point((sender.Width - total_width), 0))

        End If

    End Sub


#End Region


#End Region

End Class
End Namespace
