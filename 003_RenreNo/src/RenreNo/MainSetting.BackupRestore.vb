' Backs up and restores the application's SQL Server database from this settings form, and handles
' grid data errors and colour-toggle buttons. Backup asks for a folder, then runs BACKUP DATABASE
' on the master connection with the target file bound as a parameter. Restore asks for a .bak file
' and can run the backup first. It then calls restore1, which forces the database into single-user
' mode and restores it WITH REPLACE. When the user skips the backup but confirms the restore, a
' fixed sequence of Create...Table(True, True) calls and CheckDatabaseVersion(30) follows.
Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    Dim change As Boolean
    ''' <summary>
    ''' Set by ColButClick only while change is False.
    ''' </summary>
    Dim GridChange As Boolean
    ''' <summary>
    ''' Chooses a response from the grid's name and the failing column. Known bad printer, gift or
    ''' role values are reset, and any other error is shown as is.
    ''' </summary>
    Private Sub ErrorDataGridShow(ByVal sender As DataGridView, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs)
        Try
            '//--> Solving Grid Validating Error 
            Dim dt As DataTable = DirectCast(DGVPrinter.DataSource, DataTable)
            ' Deleted rows are skipped because reading a field of a deleted DataRow throws.
            If sender.Name = DGVPrinter.Name AndAlso sender.Columns(e.ColumnIndex).DataPropertyName = "PrinterName" AndAlso dt.Rows(e.RowIndex).RowState <> DataRowState.Deleted Then
                MsgBox("چاپگر " & dt.Rows(e.RowIndex)("PrinterName") & Chr(10) & "در سیستم شما نصب نمی باشد", MsgBoxStyle.OkOnly)
                dt.Rows(e.RowIndex)("PrinterName") = ""
            ElseIf sender.Name = DGVGiftPlan.Name And sender.Columns(e.ColumnIndex).Name = GiftIDColGiftPlan.Name Then
                MsgBox(sender.Columns(e.ColumnIndex).Name & " مقدار " & sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                ' Resetting to DBNull replaces the rejected value, so the grid stops raising the
                ' error for that cell.
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            ElseIf sender.Name = DGVUserManager.Name And sender.Columns(e.ColumnIndex).Name = RollIDCol.Name Then
                ' Role values are cleared without a message.
                sender.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
            Else
                MsgBox(e.Exception.Message)
            End If


        Catch ex As Exception
            ' Source labels where the error came from before it goes to ErrorReport.
            ex.Source = "DatagridErrorShow"
            ErrorReport(ex, True)
        End Try
    End Sub
    ''' <summary>
    ''' Has no parameters so RestoreBut_Click can call it directly. If the folder dialog is
    ''' cancelled, nothing is backed up, and the caller still goes on to restore.
    ''' </summary>
    Public Sub BackupBut_Click() Handles BackupBut.Click
        Dim FolderB As New FolderBrowserDialog()
        If FolderB.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim folderPath As String = FolderB.SelectedPath
            Using sqlConnection1 As New SqlConnection(ConStr)
                Dim cmd As New SqlCommand
                Dim da As New SqlDataAdapter(cmd)
                ' A timeout of 0 lets ADO.NET wait without limit, which suits long backups.
                cmd.CommandTimeout = 0
                cmd.Connection = sqlConnection1
                cmd.CommandType = CommandType.Text
                sqlConnection1.Open()
                Try
                    cmd.CommandText = "USE master" + vbNewLine + _
                    "BACKUP DATABASE " & DBName & vbNewLine + _
                    "TO DISK=@BackupFile" & vbNewLine + _
                    "WITH CHECKSUM"
                    ' The file name is built from the first PostInfo entry. For example, PostNo
                    ' "12:3" and PostName "Main.St" give folder\123MainSt_Backup.bak. BACKUP
                    ' without INIT appends a new backup set to an existing file of that name.
                    cmd.Parameters.AddWithValue("@BackupFile", folderPath & "\" & PostInfo(0).PostNo.Replace(":", "") & PostInfo(0).PostName.Replace(".", "") & "_Backup.bak")
                    cmd.ExecuteNonQuery
                    MsgBox(Lp_Response(496), MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lp_Response(101))
                Catch ex As Exception
                    ex.Source = "BackupMyD"
                    ErrorReport(ex, False)
                    ' The failure is reported here and not rethrown.
                    MsgBox(Lp_Response(497), vbCritical + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lp_Response(102))
                End Try
                sqlConnection1.Close()
            End Using

        End If
    End Sub


    Private Sub RestoreBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RestoreBut.Click, RestoreBut_1.Click
        Dim FileB As New OpenFileDialog
        FileB.Filter = "Backup Files(*.bak)|*.bak"
        FileB.FilterIndex = 3
        FileB.RestoreDirectory = True

        If FileB.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim folderPath As String = FileB.FileName
            Try
                ' Yes means back up, then restore. No asks a second question, and Yes to that
                ' restores and then runs the table calls. No to both does nothing.
                Dim es As MsgBoxResult = (MsgBox(Lp_Response(498), vbYesNo + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lp_Response(99)))
                If es = MsgBoxResult.Yes Then
                    BackupBut_Click()
                    restore1(folderPath)
                Else
                    es = (MsgBox(Lp_Response(499), vbYesNo + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lp_Response(99)))
                    If es = MsgBoxResult.Yes Then
                        restore1(folderPath)
                        ' Pumps pending UI messages and pauses two seconds before the table calls
                        ' run against the restored database.
                        My.Application.DoEvents()
                        Threading.Thread.Sleep(2000)
                        Call CreateCustomerTable(True, True)
                        Call CreateAddreesTable(True, True)
                        Call CreateCategoryProductsTable(True, True)
                        Call CreateTaxTable(True, True)
                        Call CreateDiscountsTable(True, True)
                        Call CreateDividesTable(True, True)
                        Call CreateMainDividesTable(True, True)
                        Call CreateGiftCardTable(True, True)
                        Call CreateGroupMenuTable(True, True)
                        Call CreatePaymentTable(True, True)
                        Call CreateFavoriteTable(True, True)
                        Call CreateDeskTable(True, True)
                        Call CreateCategoryTaxTable(True, True)
                        Call CreateModifierTable(True, True)
                        ' Runs between the modifier and note-modifier table calls, and the
                        ' sequence keeps that order.
                        CheckDatabaseVersion(30)
                        Call CreateNoteModifierTable(True, True)
                        Call CreateModifierCustomerTable(True, True)
                        Call CreateFoodTable(True, True)
                        Call CreateOrderTable(True, True)
                        Call CreateFacetorTable(True, True)
                    End If
                End If

            Catch ex As Exception
                ex.Source = "Restor  Data"
                ErrorReport(ex, False)
                MsgBox(Lp_Response(500), vbCritical + vbQuestion + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, Lp_Response(102))
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Runs every command from master so this connection does not hold the target database.
    ''' </summary>
    Private Sub restore1(ByVal backupFile As String)
        Using con As New SqlConnection(ConStr)
            Dim cmd As SqlCommand = New SqlCommand
            Dim dap As New SqlDataAdapter(cmd)
            Dim dt As New DataTable
            Dim dt2 As New DataTable
            cmd.CommandTimeout = 0
            cmd.Connection = con
            cmd.CommandType = CommandType.Text
            con.Open()
            Dim backupQuery As String = String.Empty
            cmd.CommandText = "use master" + vbNewLine + "SELECT spid FROM sys.sysprocesses WHERE dbid = DB_ID('" + DBName + "')"
            dt = New DataTable
            dap.Fill(dt)
            con.Close()
            Call con.Open()
            ' ROLLBACK IMMEDIATE disconnects other sessions and rolls back their open
            ' transactions, giving RESTORE exclusive access. The DB_ID guard skips this when the
            ' database does not exist. It sits outside any Try, so a failure reaches
            ' RestoreBut_Click's handler.
            cmd.CommandText = "use master" + vbNewLine + "IF DB_ID('" + DBName + "') IS NOT NULL" + vbNewLine + "ALTER DATABASE " + DBName + " SET SINGLE_USER WITH ROLLBACK IMMEDIATE"
            cmd.ExecuteNonQuery
            Try

                ' Embeds the path as a literal with quotes removed. For example, C:\O'Neil\a.bak
                ' becomes C:\ONeil\a.bak. A failure here is only logged.
                cmd.CommandText = "use master" + vbNewLine + "Restore database " & DBName & " from disk='" & backupFile.Replace("'", "") & "' WITH REPLACE"
                cmd.ExecuteNonQuery
            Catch ex As Exception
                ex.Source = "restor2"
                ErrorReport(ex, False)
            End Try
            ' Builds a second pass that repeats single-user mode and the restore, with the file
            ' bound as @BackupFile. It runs even when the first pass succeeded.
            backupQuery = "use master" + vbNewLine + "IF DB_ID('" + DBName + "') IS NOT NULL" + vbNewLine + "ALTER DATABASE " + DBName + " SET SINGLE_USER WITH ROLLBACK IMMEDIATE" + vbNewLine + _
            "Restore database " & DBName & " from disk=@BackupFile"
            cmd.Parameters.AddWithValue("@BackupFile", backupFile)
            cmd.CommandText = backupQuery & " WITH REPLACE"


            Try
                cmd.ExecuteNonQuery
            Catch ex As Exception
                ex.Source = "restor3"
                ErrorReport(ex, False)
                MsgBox("خطا در بازگردانی دیتابیس :" & ex.Message)
                backupQuery = backupQuery & " WITH REPLACE"
                cmd.CommandText = backupQuery
                ' Runs outside any Try, so an exception here goes to RestoreBut_Click's handler.
                cmd.ExecuteNonQuery
            End Try
            con.Close()
            ' Shown whenever control reaches this point.
            MsgBox(Lp_Response(502), MsgBoxStyle.MsgBoxRtlReading, Lp_Response(101))
        End Using

    End Sub


    ''' <summary>
    ''' Toggles the clicked button between the form's BackColor and Lime.
    ''' </summary>
    Private Sub ColButClick(ByVal sender As Button, ByVal e As System.EventArgs)
        If Not change Then
            GridChange = True
        End If

        If sender.BackColor = BackColor Then
            sender.BackColor = Color.Lime
        Else
            sender.BackColor = BackColor
        End If

    End Sub
End Class
End Namespace
