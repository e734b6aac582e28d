' Lets the user pick rows from one of three tables, chosen by TableName before the form is shown,
' and hands the choice back as comma-separated BespokenID values in BespokenIDs. Load reads the
' table, sets a per-table cap on how many rows may be chosen, and ticks rows whose IDs appear in
' the incoming BespokenIDs. When the form has an owner, a checkbox can replace the selection with
' "ALL". It hides the grid and keeps the earlier list so that unticking restores it. Saving builds
' the list, refuses it above the cap, and closes with OK; any other close reports Cancel.
Imports System.Windows.Forms
Namespace RenreNo
Public Class EditeBespoken
    Public maxCount As Integer
    Public TableName As String
    Public BespokenIDs As String
    Dim SavedBespokenIDs As String
    Private Sub EditeBespoken_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Every close other than a successful save, including the window's close box, reports
        ' Cancel, so callers should read BespokenIDs only after OK.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

    Private Sub EditeBespoken_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' If TableName matches none of the three names, maxCount keeps whatever value the
            ' caller set.
            If TableName = "Bespoken" Then
                If gIsVeldeLioTC Then
                    maxCount = 300
                Else
                    maxCount = 30
                End If
                Me.Text = "انتخاب مکاتبه"
            ElseIf TableName = "bespokenStock" Then
                Me.Text = "انتخاب  منبع مکاتبه"
                maxCount = 6
            ElseIf TableName = "bespokenEmail" Then
                Me.Text = "انتخاب دامنه مکاتبه"
                maxCount = 49
            End If

            Dim dt As DataTable
            ' Each row gets an extra Selectedx column set to 0, and rows come back sorted by
            ' BespokenID.
            dt = DBManager.ReadSQL("SELECT " & TableName & ".*,0 as Selectedx FROM " & TableName & " ORDER BY " & TableName & ".BespokenID", True, True, True)
            If dt Is Nothing And DBManager.mydbmessage <> "" Then
                MsgBox(DBManager.mydbmessage, DBManager.MessageStyle, DBManager.MessageTitle)
            End If
            DGVBespoken.DataSource = dt
            If Me.Owner Is Nothing Then
                CBParent.Visible = False
            End If
            ' A list made only of commas, such as ",,", counts as empty and leaves every row
            ' unticked.
            If BespokenIDs IsNot Nothing AndAlso Not BespokenIDs.Replace(",", "") = "" Then
                If BespokenIDs = "ALL" And Not Me.Owner Is Nothing Then
                    CBParent.Checked = True
                Else
                    Dim BespokenIDsArrays() = BespokenIDs.Split(",")

                    For Each dgvr As DataGridViewRow In DGVBespoken.Rows
                        For j = 0 To BespokenIDsArrays.Length - 1
                            ' Skips the empty pieces that leading, trailing or doubled commas
                            ' produce.
                            If Not BespokenIDsArrays(j) = "" Then
                                If dgvr.Cells("BespokenIDCol").Value = BespokenIDsArrays(j) Then
                                    dgvr.Cells("SelectCol").Value = True
                                End If
                            End If
                        Next
                    Next
                End If
            End If
        Catch ex As Exception
            DBManager.LogException(ex)
        End Try
    End Sub

    Private Sub SaveButt_Click(sender As Object, e As EventArgs) Handles SaveButt.Click
        ' When "ALL" is chosen, the grid is not read and the cap is not applied.
        If Not BespokenIDs = "ALL" Then
            BespokenIDs = ""
            Dim Rowcountes As Integer = 0
            For i = 0 To DGVBespoken.RowCount - 1
                ' The ticked value may be Boolean True or the number 1, and DBNull is ruled out
                ' before either comparison.
                If Not DGVBespoken.Rows.Item(i).Cells("SelectCol").Value Is DBNull.Value AndAlso (DGVBespoken.Rows.Item(i).Cells("SelectCol").Value = True Or DGVBespoken.Rows.Item(i).Cells("SelectCol").Value = 1) Then
                    BespokenIDs &= DGVBespoken.Rows.Item(i).Cells("BespokenIDCol").Value
                    BespokenIDs &= ","
                    Rowcountes += 1
                End If
            Next
            ' Over the cap, the dialog stays open with OK unset. For example, the "bespokenStock"
            ' table has a cap of 6, so seven ticked rows are refused.
            If Rowcountes > maxCount Then
                MsgBox("حداکثر امکان ارسال به " & maxCount & " کاربر وجود دارد.", MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Question, "پیام سیستم")
                Exit Sub
            End If
            ' Removes the trailing comma, so "3,7," becomes "3,7". An empty selection stays "".
            If BespokenIDs.Contains(",") Then
                BespokenIDs = BespokenIDs.Substring(0, BespokenIDs.Length - 1)
            End If
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
    Private Sub CBParent_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CBParent.CheckedChanged
        If sender.Checked Then
            ' Ticks in the hidden grid are left as they are, so unticking and then saving rebuilds
            ' the list from them.
            SavedBespokenIDs = BespokenIDs
            BespokenIDs = "ALL"
            DGVBespoken.Visible = False
        Else
            BespokenIDs = SavedBespokenIDs
            DGVBespoken.Visible = True
        End If

    End Sub
End Class
End Namespace
