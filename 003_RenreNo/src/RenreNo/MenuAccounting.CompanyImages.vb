' Handles the company-images and document parts of an accounting form. Image files picked through
' a file dialog are shown in five picture boxes, and on save their images go into shared
' CompanyInfo fields, together with the two selected customer IDs and the signs grid. Selected
' treasury or invoice rows are collected into distinct documents and passed to ListActionsFrm to
' be unified, and the matching search is run again afterward. The grid helpers show a running sum
' of selected amount cells, number bound rows, look up an account for a detail account, and stamp
' the current user when an amount cell is edited.
Imports SergeUtils
Imports CalraRel.Client
Imports System.ServiceModel
Imports RenreNo.CalraRel.Client.CalraRelService
Imports OnBarcode.Barcode.BarcodeScanner
Imports RenreNo.CalraRel.Client.Constants
Imports System.Drawing.Drawing2D
Imports System.Data.SqlClient
Imports RenreNo.CalraRel.Client.KeyboardSearch
Imports RenreNo.CalraRel.Client.Reports
Imports RenreNo.CalraRel.Client.Local
Imports RenreNo.CalraRel.Client.ServiceProxy.GetService
Imports RenreNo.CalraRel.Client.ServiceProxy
Imports RenreNo.CalraRel.Client.InventoryDataService
Imports LanviRa
Imports System.Drawing.Printing
Imports System.IO
Imports System.Runtime.CompilerServices

Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

#Region "Other Interface"

    ''' <summary>
    ''' Shared by the five attach buttons; the sender's Name picks the picture box that receives the
    ''' file.
    ''' </summary>
    Private Sub Butt_AttachImage_Click(Butt_Attach As Button, e As EventArgs) Handles Butt_Attach_Facture_Ima.Click, Butt_Attach_Facture_Ima_Off.Click, Butt_Attach_Sign_Ima.Click, Butt_Attach_Sign_Ima_CEO.Click, Butt_Attach_Sign_Ima_Off.Click
        Dim OpenFileDialog As New OpenFileDialog

        Dim ImageFileInfo As FileInfo

        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyPictures
        OpenFileDialog.Filter = ("Jpeg Images(*.jpg)|*.jpg|Bitmaps Images (*.bmp)|*.bmp|GIF Images(*.gif)|*.gif")
        ' FilterIndex is 1-based, so 3 preselects the GIF entry of the three filters.
        OpenFileDialog.FilterIndex = 3
        OpenFileDialog.RestoreDirectory = True

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then

            ImageFileInfo = New FileInfo(OpenFileDialog.FileName)

            ' The limit is decimal bytes: a file of exactly 1,000,000 bytes is accepted, while
            ' 1,000,001 bytes shows the error and loads nothing.
            If ImageFileInfo.Length > 1000000 Then
                MsgBox("The size of the photo should not exceed 1 Megabyte.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
            ElseIf Butt_Attach.Name = Butt_Attach_Facture_Ima.Name Then
                ' Setting ImageLocation makes the picture box load the file from disk, and the
                ' silver background marks the box as filled.
                PB_Facture_Ima.ImageLocation = OpenFileDialog.FileName
                PB_Facture_Ima.BackColor = Color.Silver
            ElseIf Butt_Attach.Name = Butt_Attach_Facture_Ima_Off.Name Then
                PB_Facture_Ima_Off.ImageLocation = OpenFileDialog.FileName
                PB_Facture_Ima_Off.BackColor = Color.Silver
            ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima.Name Then
                PB_Sign_Ima.ImageLocation = OpenFileDialog.FileName
                PB_Sign_Ima.BackColor = Color.Silver
            ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima_Off.Name Then
                PB_Sign_Ima_Off.ImageLocation = OpenFileDialog.FileName
                PB_Sign_Ima_Off.BackColor = Color.Silver
            ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima_CEO.Name Then
                PB_Sign_Ima_CEO.ImageLocation = OpenFileDialog.FileName
                PB_Sign_Ima_CEO.BackColor = Color.Silver
            End If
        End If

    End Sub

    ''' <summary>
    ''' Picks which picture box's Image to set to Nothing by comparing the sender's Name with the
    ''' attach buttons' names.
    ''' </summary>
    Private Sub Butt_DeleteImage_Click(Butt_Attach As Button, e As EventArgs) Handles Butt_Clear_Facture_Ima.Click, Butt_Clear_Facture_Ima_Off.Click, Butt_Clear_Sign_Ima.Click, Butt_Clear_Sign_Ima_CEO.Click, Butt_Clear_Sign_Ima_Off.Click
        If Butt_Attach.Name = Butt_Attach_Facture_Ima.Name Then
            PB_Facture_Ima.Image = Nothing
        ElseIf Butt_Attach.Name = Butt_Attach_Facture_Ima_Off.Name Then
            PB_Facture_Ima_Off.Image = Nothing
        ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima.Name Then
            PB_Sign_Ima.Image = Nothing
        ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima_CEO.Name Then
            PB_Sign_Ima_CEO.Image = Nothing
        ElseIf Butt_Attach.Name = Butt_Attach_Sign_Ima_Off.Name Then
            PB_Sign_Ima_Off.Image = Nothing
        End If
    End Sub

    Private Sub Butt_Save_Ima_Click(sender As Object, e As EventArgs) Handles Butt_Save_Ima.Click
        ' Copies whatever each box holds now, so a box that was cleared stores Nothing.
        CompanyInfo.s_Facture_Ima = PB_Facture_Ima.Image
        CompanyInfo.s_Facture_Ima_Off = PB_Facture_Ima_Off.Image
        CompanyInfo.s_Sign_Ima = PB_Sign_Ima.Image
        CompanyInfo.s_Sign_off = PB_Sign_Ima_Off.Image
        CompanyInfo.s_Sign_Ima_Bourse_ceo = PB_Sign_Ima_CEO.Image

        ' A DBNull selection becomes Nothing, and converting Nothing to Guid gives Guid.Empty, so
        ' an unselected customer is saved as an empty ID.
        CompanyInfo.myCustomer.ID = CType(If(CB_MyCustomer.SelectedValue IsNot DBNull.Value, CB_MyCustomer.SelectedValue, Nothing), Guid)
        CompanyInfo.MyOfficialCustomer.ID = CType(If(CB_MyOfficialCustomer.SelectedValue IsNot DBNull.Value, CB_MyOfficialCustomer.SelectedValue, Nothing), Guid)

        ' Customer info is validated before the signs table is saved, and each failure has its own
        ' message.
        If IsCustomerInfoOkay() Then
            If SaveDataTable(CType(DGV_Signs.DataSource, DataTable), "Signs", False, Nothing) Then
                MsgBox("Done.", MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.OkOnly, "Info")
            Else
                MsgBox("Please entered sign(s) info!", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, "Error")
            End If
        Else
            MsgBox("Please entered customer(s) info!", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRtlReading, "Error")
        End If
    End Sub


    ''' <summary>
    ''' One handler serves both grids; the sender's Name decides whether treasury or invoice rows
    ''' are scanned, and which search is rerun afterward.
    ''' </summary>
    Private Sub Butt_UnifyDoc_Click(sender As Button, e As EventArgs) Handles Butt_UnifyDoc.Click, Butt_UnifyDocFacture.Click

        ' These three lists run in parallel: the same index holds one document's ID, number and
        ' registration date.
        Dim ListDoc As New List(Of Guid)
        Dim ListDocNums As New List(Of Integer)
        Dim ListDocRegDates As New List(Of Integer)

        If sender.Name = Butt_UnifyDoc.Name Then
            For i = 0 To DGV_Treasury.RowCount - 1
                If DGV_Treasury.Rows(i).Cells(Col_Sel.Name).Value IsNot DBNull.Value AndAlso DGV_Treasury.Rows(i).Cells(Col_Sel.Name).Value Then
                    ' Single quotes in the ID are doubled before it is put into the SQL text, and
                    ' only the first returned row is used.
                    Dim ListCheck As DataTable = LocalDB.Exec_QueryWithParams("SELECT * FROM " & CalraRel.Models.Wallet.Doc.TableName & " WHERE " & CalraRel.Models.Wallet.Doc.IdTreasury & "='" & DGV_Treasury.Rows(i).Cells(TreasuryIDCol.Name).Value.ToString.Replace("'", "''") & "';", True, True, True, 30UI, False, True)
                    If ListCheck.Rows.Count > 0 Then
                        ' A document already collected is skipped, so several selected rows that
                        ' belong to one document add it only once.
                        If ListDoc.FindIndex(Function(x) x = ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.Check.IdDoc)) = -1 Then
                            ' Multiplying by 100 appends two zero digits. If RegDate holds the
                            ' year-month followed by a two-digit day, the window runs from day 01
                            ' of Initial_YearMonth to day 31 of Final_YearMonth. The +32 keeps day
                            ' 31 inside the strict less-than.
                            If ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate) > (Initial_YearMonth * 100) AndAlso ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate) < ((Final_YearMonth * 100) + 32) Then
                                ListDoc.Add(ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.IdDoc))
                                ListDocNums.Add(ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.DocNumber))
                                ListDocRegDates.Add(ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate))
                            Else
                                MsgBox("Please select the " & Environment.NewLine & " document for the current year and month.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                                ' One out-of-range document ends the whole handler, and everything
                                ' collected so far is dropped.
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next
        ElseIf sender.Name = Butt_UnifyDocFacture.Name Then
            For i = 0 To DGV_Facture.RowCount - 1
                If DGV_Facture.Rows(i).Cells(Col_SelFacture.Name).Value IsNot DBNull.Value AndAlso DGV_Facture.Rows(i).Cells(Col_SelFacture.Name).Value Then
                    ' Same lookup as the treasury branch, keyed by the invoice grid's ID column.
                    Dim ListCheck As DataTable = LocalDB.Exec_QueryWithParams("SELECT * FROM " & CalraRel.Models.Wallet.Doc.TableName & " WHERE " & CalraRel.Models.Wallet.Doc.IdTreasury & "='" & DGV_Facture.Rows(i).Cells(FactureIDCol.Name).Value.ToString.Replace("'", "''") & "';", True, True, True, 30UI, False, True)
                    If ListCheck.Rows.Count > 0 Then
                        If ListDoc.FindIndex(Function(x) x = ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.Check.IdDoc)) = -1 Then
                            If ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate) > (Initial_YearMonth * 100) AndAlso ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate) < ((Final_YearMonth * 100) + 32) Then
                                ListDoc.Add(ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.IdDoc))
                                ListDocNums.Add(ListCheck.Rows(0).Item(CalraRel.Models.Wallet.Doc.DocNumber))
                                ListDocRegDates.Add(ListCheck.Rows(0).Item(CalraRel.Models.HumanResource.FinalRecipte.RegDate))
                            Else
                                MsgBox("Please select the " & Environment.NewLine & " document for the current year and month.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                                Exit Sub
                            End If
                        End If
                    End If
                End If
            Next
        End If

        ' Unifying needs at least two distinct documents; a single one, or none, gets the error
        ' message.
        If ListDoc.Count > 1 Then
            ' Closes the dialog's default instance and resets its document, then fills the three
            ' arrays in the order the rows were collected.
            ListActionsFrm.Close()
            ListActionsFrm.Butt_Close.Visible = False
            ListActionsFrm.theDocument = Nothing
            ListActionsFrm.Draft = True
            ListActionsFrm.theDocument.IDs = ListDoc.ToArray
            ListActionsFrm.theDocument.Numbers = ListDocNums.ToArray
            ListActionsFrm.theDocument.RegDates = ListDocRegDates.ToArray
            ListActionsFrm.Butt_Close.Visible = False
            ' Only an OK result reruns the search, so the grid refreshes to show the unified
            ' documents.
            If ListActionsFrm.ShowDialog = Windows.Forms.DialogResult.OK Then
                If sender.Name = Butt_UnifyDocFacture.Name Then
                    SearchFactureButt_Click(SearchFactureButt, Nothing)
                ElseIf sender.Name = Butt_UnifyDoc.Name Then
                    SearchButt_Click(SearchDocButt_Doc, Nothing)
                End If
            End If
        Else
            MsgBox("You can only unify documents that correspond to the same treasury credit/debit operation and with the same customer.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
        End If

    End Sub

#End Region

#Region "Global Event"

    ''' <summary>
    ''' Runs on every selection change. The column of the last selected cell decides everything: the
    ''' sum is shown only when that column's DataPropertyName is made up only of
    ''' AccountingColumns.Amount text and "²".
    ''' </summary>
    Private Sub CalculateSum(sender As DataGridView, e As System.EventArgs) Handles DGV_Treasury.SelectionChanged
        If sender.SelectedCells.Count > 1 AndAlso sender.Columns(sender.SelectedCells(sender.SelectedCells.Count - 1).ColumnIndex).DataPropertyName.Replace(AccountingColumns.Amount, "").Replace("²", "") = "" Then
            Txt_Sum.Visible = True

            Dim sum As Long = 0
            Dim num As Integer = 1

            For index As Integer = 0 To sender.SelectedCells.Count - 1
                ' Each selected cell contributes its row's value in that same column. Cells
                ' selected 100, DBNull and 250 give 350, and two selected cells on one row add
                ' that row twice.
                If sender.Rows(sender.SelectedCells(index).RowIndex).Cells(sender.SelectedCells(sender.SelectedCells.Count - 1).ColumnIndex).Value IsNot DBNull.Value Then
                    sum += sender.Rows(sender.SelectedCells(index).RowIndex).Cells(sender.SelectedCells(sender.SelectedCells.Count - 1).ColumnIndex).Value
                End If
            Next

            ' Format "n0" adds group separators for the current culture, for example 1234567 shows
            ' as 1,234,567.
            Txt_Sum.Text = sum.ToString("n0")
        Else
            Txt_Sum.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Numbers the row headers once a grid finishes binding. The key column name comes from
    ''' replacing "DGV_Facture" inside the grid's name with "Col_": DGV_Facture maps to "Col_", and
    ''' the other grids keep their own name as the column name.
    ''' </summary>
    Private Sub AddRowsNum(sender As DataGridView, e As Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGV_Facture.DataBindingComplete, DGV_Inventory.DataBindingComplete, DGV_Stuff.DataBindingComplete, DGV_MainInventory.DataBindingComplete, DGV_Treasury.DataBindingComplete, DGVDoc_Doc.DataBindingComplete, DGV_Report.DataBindingComplete
        sender.Columns(sender.Name.Replace(NameOf(DGV_Facture), "Col_")).Visible = False
        sender.Columns(sender.Name.Replace(NameOf(DGV_Facture), "Col_")).HeaderText = "Ordre"

        sender.RowHeadersVisible = True
        sender.RowHeadersWidth = 70
        Dim num As Integer = 1
        For Each rw As DataGridViewRow In sender.Rows
            ' Rows whose key cell is DBNull get no number, so the count continues on the next
            ' filled row without a gap.
            If rw.Cells(sender.Name.Replace(NameOf(DGV_Facture), "Col_")).Value IsNot DBNull.Value Then
                rw.HeaderCell.Value = num.ToString
                num += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Stores in Tag the account that owns the selected detail account, or Nothing when there is no
    ''' integer selection, the text is empty, or the lookup finds nothing.
    ''' </summary>
    Private Sub CBDetailAccountFacture_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CBDetailAccountFacture.SelectedValueChanged
        If sender.SelectedValue IsNot Nothing AndAlso TypeOf sender.SelectedValue Is Integer AndAlso sender.Text <> "" Then
            ' Integer division drops the last digit of the detail-account value, so 12345 queries
            ' with 1234, appended straight after the query text.
            Dim dt As DataTable = LocalDB.Exec_QueryWithParams(CalraRel.Models.Wallet.Doc.TakeIdAccountByIdDetailAccount & CBDetailAccountFacture.SelectedValue \ 10, True, True, True, 30UI, False, True)
            If dt.Rows.Count > 0 Then
                sender.Tag = dt.Rows(0).Item(0)
            Else
                sender.Tag = Nothing
            End If
        Else
            sender.Tag = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Runs when a cell edit begins. It acts only on the received and deposited amount columns, and
    ''' only for rows linked to an invoice.
    ''' </summary>
    Private Sub CellEndEdit_Treasury(sender As DataGridView, e As DataGridViewCellCancelEventArgs) Handles DGV_Treasury.CellBeginEdit

        If sender.Columns(e.ColumnIndex).Name = Col_Received_Treasury.Name Or sender.Columns(e.ColumnIndex).Name = Col_DepositedAmount_Treasury.Name Then
            If sender.Rows(e.RowIndex).Cells(FactureIDColTreasury.Name).Value IsNot DBNull.Value Then
                Dim chf As DataTable = LocalDB.Exec_QueryWithParams(CalraRel.Models.Wallet.Doc.GetFactureByIdFacture & sender.Rows(e.RowIndex).Cells(FactureIDColTreasury.Name).Value.ToString.Replace("'", "''") & "';", True, True, True, 30UI, False, True)
                ' An invoice that exists but has no invoice number on this row shows the warning
                ' and leaves the recorder cell as it was.
                If chf.Rows.Count > 0 AndAlso sender.Rows(e.RowIndex).Cells(Col_InvoiceNumberTreasury.Name).Value Is DBNull.Value Then
                    MsgBox("please enter the invoice number corresponding to this treasury credit amount," & Environment.NewLine & " otherwise a document with this number" & Environment.NewLine & " will not be generated, the payment  is" & Environment.NewLine & " associated with a debt.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "Error")
                    Exit Sub
                Else
                    sender.Rows(e.RowIndex).Cells(Col_RecorderID_.Name).Value = myUser.ID ' This Column is for Detecting Doc Users
                End If
            End If
        End If
    End Sub


#End Region


End Class
End Namespace
