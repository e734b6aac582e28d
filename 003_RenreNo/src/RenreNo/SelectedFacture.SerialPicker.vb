' Prepares and opens the SelectSN serial-number dialog for one grid row of the current invoice,
' whose number comes from ro(2). The row's StuffIDCol value packs two parts: its last digit
' chooses the path, and the rest, taken by integer division by 10, is the SellStuff id. Each path
' queries SellSN and SellStuff through gcnrep. It then fills SelectSN's ID, quantity, name and
' caption, and sets whether its select column is visible, before showing the dialog modally.
' Nothing happens when ro is Nothing or the last digit is neither 0 nor 1.
Imports LanviRa
Imports SergeUtils
Imports System.Data.OleDb
Imports System.NumericExtensions
Imports RenreNo.ElecInvResponse
Imports CalraRel

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Example: a StuffIDCol value of 12341 gives last digit 1 and SellStuff id 1234, while 12340
    ''' takes the digit-0 path with the same id.
    ''' </summary>
    Private Sub OpenSelectSN(DGRow As DataGridViewRow)
        Dim AllowUpdateStuffTechnicalCode As Boolean = False
        If ro IsNot Nothing Then
            If DGRow.Cells(Me.StuffIDCol.Name).Value Mod 10 = 1 Then
                ' BespokenIDsCol holds ids separated by backticks; empty pieces are dropped, and
                ' non-numeric pieces are skipped by the loop below.
                Dim BesIngIDs As List(Of String) = DGRow.Cells(Me.BespokenIDsCol.Name).Value.ToString.Split({"`"c}, StringSplitOptions.RemoveEmptyEntries).ToList
                Dim BesIngreNotExist As String = ""
                Dim BesIngreNotExistCount As Integer = 0
                For index = 0 To BesIngIDs.Count - 1
                    If IsNumeric(BesIngIDs(index)) Then
                        ' The first numeric id starts the query text and each later one adds a
                        ' comma first.
                        If BesIngreNotExistCount = 0 Then
                            BesIngreNotExist = "Select ManageID from SellSN WHERE ManageID in ("
                        Else
                            BesIngreNotExist &= ","
                        End If
                        ' Only the remainder modulo 1000000 is used, so for "2000015`7" the query
                        ' becomes "... ManageID in (15,7)".
                        BesIngreNotExist &= BesIngIDs(index) Mod 1000000
                        If index = BesIngIDs.Count - 1 Then
                            BesIngreNotExist &= ")"
                        End If
                        BesIngreNotExistCount += 1
                    End If
                Next
                ' tstr collects the matching ManageID values, one per line, and is passed to
                ' SelectSN as BesIngreIDs.
                Dim tstr As String = ""
                If BesIngreNotExistCount > 0 Then
                    Dim TmpDT As DataTable
                    TmpDT = gcnrep.GetDataTable(BesIngreNotExist, True, True, True, 30UI, False, True)
                    If TmpDT.Rows.Count > 0 Then
                        For index = 0 To TmpDT.Rows.Count - 1
                            If index > 0 Then
                                tstr &= vbCrLf
                            End If
                            tstr &= TmpDT.Rows(index)("ManageID")
                            ''مشتق بدست امده پس اجازه تغير كد فنى را بايد داد
                            AllowUpdateStuffTechnicalCode = True
                        Next
                    End If
                End If
                Dim DT As DataTable

                ' The row is matched by SellStuff id and by the invoice number in ro(2); single
                ' quotes are doubled so the value stays inside its SQL string literal.
                DT = gcnrep.GetDataTable("Select Sellsn.* from Sellsn, sellstuff where sellsn.sellstuffid = sellstuff.sellstuffid and sellstuffid =" & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10 & " and falsecode ='" & ro(2).ToString.Replace("'", "''") & "'", True, True, True, 30UI, False, True)
                ' The dialog is closed before its properties are reset for this row.
                SelectSN.Close()
                SelectSN.FactureID = ro(2)
                ' Math.Abs turns a negative quantity into a positive count, so -3 becomes 3.
                SelectSN.Number = Math.Abs(CInt(DGRow.Cells(Me.NumberCol.Name).Value))
                SelectSN.BesIngreIDs = tstr
                SelectSN.StuffName = DGRow.Cells(Me.StuffIDCol.Name).FormattedValue
                ' When a match exists, its first column becomes IDRecieve and StuffID keeps the
                ' grid's encoded value.
                If DT.Rows.Count > 0 Then
                    AllowUpdateStuffTechnicalCode = True
                    SelectSN.IDRecieve = DT.Rows(0)(0)
                    SelectSN.StuffID = DGRow.Cells(Me.StuffIDCol.Name).Value
                    Dim DTStuff As DataTable = gcnrep.GetDataTable("Select  Stuffname, StuffTypeID from  Sellstuff where sellstuffid = " & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10, True, True, True, 30UI, False, True)
                    If DTStuff IsNot Nothing AndAlso DTStuff.Rows.Count > 0 Then
                        SelectSN.Text = "برگشت از فروش-تغییر کد فنی - " & DTStuff.Rows(0)(0) & " - "
                    Else
                        SelectSN.Text = "در کد فنی جدید اطلاعاتی موجود نیست"
                    End If
                    ' This looks up serials by the ManageID of the first matching row; the select
                    ' column is shown only if at least one serial row comes back.
                    DT = gcnrep.GetDataTable("Select SerialNumber as serial from SellSN where sellsnid = " & DT.Rows(0)("ManageID"), True, True, True, 30UI, False, True)
                    If DT.Rows.Count > 0 Then
                        SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = True
                    Else
                        SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                    End If
                Else
                    DT = gcnrep.GetDataTable("Select Sellsn.* from Sellsn, sellstuff where sellsn.sellstuffid = sellstuff.sellstuffid and sellstuffid =" & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10 & " and (falsecode ='" & ro(2).ToString.Replace("'", "''") & "')", True, True, True, 30UI, False, True)

                    Dim Re As DialogResult = DialogResult.No
                    ' More than one match needs the user's Yes before going on; with exactly one
                    ' match no question is asked.
                    If DT.Rows.Count > 1 Then
                        Re = DialogResult.No
                        Re = MsgBox("ممکن است چند کد فنی در برگشت از فروش تغییر کد یافته باشند،دو یا چند کد فنی وجود دارد، ادامه میدهید؟", MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CHNameStr)
                    End If
                    If DT.Rows.Count = 1 Or Re = DialogResult.Yes Then
                        AllowUpdateStuffTechnicalCode = True
                        SelectSN.IDRecieve = DT.Rows(0)(0)
                        ' ManageID is re-encoded with a last digit of 0, so 1234 becomes 12340.
                        SelectSN.StuffID = DT.Rows(0)("ManageID") * 10
                        Dim DTStuff As DataTable = gcnrep.GetDataTable("Select  Stuffname, StuffTypeID from  Sellstuff where sellstuffid = " & DT.Rows(0)("ManageID"), True, True, True, 30UI, False, True)
                        If DTStuff IsNot Nothing AndAlso DTStuff.Rows.Count > 0 Then
                            SelectSN.Text = "برگشت از فروش-تغییر کد فنی - " & DTStuff.Rows(0)(0) & " - "
                        Else
                            SelectSN.Text = "در کد فنی جدید اطلاعاتی موجود نیست"
                        End If

                        DTStuff = gcnrep.GetDataTable("Select SerialNumber as serial from SellSN where sellsnid = " & DT.Rows(0)("ManageID"), True, True, True, 30UI, False, True)
                        If DTStuff.Rows.Count > 0 Then
                            SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = True
                        Else
                            SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                        End If
                    End If
                End If
                ' This runs on both paths. With no rows, or a first column that is empty once the
                ' null placeholder names are removed, a message is shown and the dialog is not
                ' opened.
                If DT.Rows.Count = 0 OrElse DT.Rows(0)(0).ToString.Replace(CHDBNullName, "").Replace(CHNullName, "") = "" Then
                    MsgBox("جهت استفاده از این قابلیت باید در تنظیمات برگشت از فروش بند تغییر کد فنی انتخاب شود؟،" & vbCrLf & "در صورت انتخاب قابلیت برگشت ده قلم در فاکتور پشتیبانی نمیشود!", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CHCaption)
                    Exit Sub
                End If
                ' The dialog opens only when some query above found data, and its result is not
                ' used.
                If AllowUpdateStuffTechnicalCode Then
                    If SelectSN.ShowDialog = DialogResult.OK Then
                    End If
                End If
            ElseIf DGRow.Cells(Me.StuffIDCol.Name).Value Mod 10 = 0 Then
                SelectSN.Close()
                SelectSN.StuffID = DGRow.Cells(Me.StuffIDCol.Name).Value
                SelectSN.Number = Math.Abs(CInt(DGRow.Cells(Me.NumberCol.Name).Value))
                SelectSN.StuffName = DGRow.Cells(Me.StuffIDCol.Name).FormattedValue
                ' Distinct keeps repeated joined rows out of the result.
                Dim DT As DataTable = gcnrep.GetDataTable("Select Distinct Sellsn.* from sellsn, sellstuff where sellsn.sellstuffid = sellstuff.sellstuffid and sellstuffid =" & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10 & " and (falsecode ='" & ro(2).ToString.Replace("'", "''") & "')", True, True, True, 30UI, False, True)
                If DT.Rows.Count = 0 Then
                    MsgBox("جهت استفاده از این قابلیت باید در تنظیمات برگشت از فروش بند تغییر کد فنی انتخاب شود؟،" & vbCrLf & "در صورت انتخاب قابلیت برگشت ده قلم در فاکتور پشتیبانی نمیشود!", MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CHCaption)
                    Exit Sub
                End If
                ' The first row returned by this filter supplies IDRecieve; if the filter returns
                ' nothing, the dialog is not shown.
                Dim DR() As DataRow = DT.Select("SellStuffID like '%%'")
                If DR.Length > 0 Then
                    SelectSN.IDRecieve = DR(0)(0)
                    DT = gcnrep.GetDataTable("Select  Stuffname, StuffTypeID from  Sellstuff where sellstuffid = " & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10, True, True, True, 30UI, False, True)
                    If DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
                        SelectSN.Text = "برگشت از فروش-تغییر کد فنی - " & DT.Rows(0)(0) & " - "
                    Else
                        SelectSN.Text = "در کد فنی جدید اطلاعاتی موجود نیست"
                    End If
                    ' Unlike the digit-1 path, this serial lookup uses the SellStuff id from the
                    ' grid as the sellsnid.
                    DT = gcnrep.GetDataTable("Select SerialNumber as serial from SellSN where sellsnid = " & DGRow.Cells(Me.StuffIDCol.Name).Value \ 10, True, True, True, 30UI, False, True)
                    If DT.Rows.Count > 0 Then
                        SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = True
                    Else
                        SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                    End If
                    ' This path shows the dialog without checking any flag.
                    SelectSN.ShowDialog()
                End If
            End If
        End If
    End Sub
End Class
End Namespace
