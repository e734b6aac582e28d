Imports Microsoft.VisualBasic.PowerPacks
Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    Private Sub SearchName_TextChanged(ByVal sender As TextBox, ByVal e As KeyEventArgs) Handles SearchName.KeyDown, SearchCode.KeyDown

        If e Is Nothing OrElse e.KeyCode = Keys.Enter Then

            If sender.Name = SearchCode.Name Then

                Dim No As Integer
                Dim ReTb As DataTable

                Try
                    No = CInt(sender.Text)
                Catch ex As Exception
                    If FormSetting.DisplayMsg Then MsgBox(CultureText(75), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CultureText(102))
                    If Not FormSetting.DisplayMsg Then MsgBox(CultureText(75), MsgBoxStyle.Exclamation, CultureText(102))
                    sender.Text = ""
                    Exit Sub
                End Try

                ReTb = ExecuteTable(My.Resources.SQL_SelectCustomerTable.SearchCustomer_SelectCustomer & sender.Text.Replace("-", "").Replace("(", "") & My.Resources.SQL_SelectCustomerTable.SearchCustomer_SelectCustomer2, True, True, True, 30UI, False, True)
                If ReTb Is Nothing And LocalDB <> "" Then
                    MsgBox(LocalDB, ErrMsgStyle, ErrMsgTitle)
                    sender.Text = ""
                ElseIf Not ReTb Is Nothing AndAlso ReTb.Rows.Count > 0 Then
                    TVPCustomer(0).WorkType = 0
                    TVPCustomer(0).CDNo = CInt(ReTb.Rows(0).Item("CustomerID"))
                    TVPCustomer(0).CDMemberCode = If(ReTb.Rows(0).Item("MemberCode") Is DBNull.Value, "", ReTb.Rows(0).Item("MemberCode"))
                    TVPCustomer(0).CDNm = If(ReTb.Rows(0).Item("CustomerTel") Is DBNull.Value, "", ReTb.Rows(0).Item("CustomerTel"))
                    TVPCustomer(0).SearchTel = If(ReTb.Rows(0).Item("CustomerName") Is DBNull.Value, "", ReTb.Rows(0).Item("CustomerName"))
                    TVPCustomer(0).SearchItem = SearchItem.Name
                    TVPCustomer(0).FirstFocuse = False
                    TVPCustomer(0).PopupClose2 = True

                Else
                    If FormSetting.DisplayMsg Then MsgBox(CultureText(93), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CultureText(102))
                    If Not FormSetting.DisplayMsg Then MsgBox(CultureText(93), MsgBoxStyle.Exclamation, CultureText(102))

                    TVPCustomer(0).SearchItem = SearchItem.None
                    TVPCustomer(0).PopupClose2 = True

                End If

            ElseIf sender.Name = SearchName.Name Or sender.Name = SearchTel.Name Then

                Dim ReTb As New DataTable

                If sender.Name = SearchName.Name Then
                    ReTb = ExecuteTable(My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip & sender.Text.Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip_Tel1 & sender.Text.Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip_Tel1 & sender.Text.Replace("-", ".").Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip2, True, True, True, 30UI, False, True)
                ElseIf sender.Name = SearchTel.Name Then
                    ReTb = ExecuteTable(My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip2_Tel1 & sender.Text.Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip2_TEL2 & sender.Text.Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip2_Tel3 & sender.Text.Replace("'", "''") & My.Resources.SQL_SelectCustomerTable.SearchAddress_SelectFromTelSlip2_Tel4, True, True, True, 30UI, False, True)
                End If

                If ReTb Is Nothing And LocalDB <> "" Then
                    MsgBox(LocalDB, ErrMsgStyle, ErrMsgTitle)
                ElseIf Not ReTb Is Nothing AndAlso ReTb.Rows.Count = 1 Then
                    TVPCustomer(0).WorkType = 0
                    TVPCustomer(0).CDNo = CInt(ReTb.Rows(0).Item("CustomerID"))
                    If Not ReTb.Rows(0).Item("MemberCode") Is DBNull.Value Then TVPCustomer(0).CDMemberCode = ReTb.Rows(0).Item("MemberCode")
                    If Not ReTb.Rows(0).Item("CustomerTel") Is DBNull.Value Then TVPCustomer(0).CDNm = ReTb.Rows(0).Item("CustomerTel")
                    If Not ReTb.Rows(0).Item("CustomerName") Is DBNull.Value Then TVPCustomer(0).SearchTel = ReTb.Rows(0).Item("CustomerName")
                    TVPCustomer(0).SearchItem = SearchItem.Name
                    TVPCustomer(0).FirstFocuse = False
                    TVPCustomer(0).PopupClose2 = True
                ElseIf Not ReTb Is Nothing AndAlso ReTb.Rows.Count > 1 Then
                    NewMemberDG.Close()
                    NewMemberDG.DGVCustomer.DataSource = ReTb
                    If NewMemberDG.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        TVPCustomer(0).WorkType = 0
                        TVPCustomer(0).CDNo = CInt(NewMemberDG.ro.Item("CustomerID"))
                        TVPCustomer(0).CDMemberCode = If(NewMemberDG.ro.Item("MemberCode") Is DBNull.Value, "", NewMemberDG.ro.Item("MemberCode"))
                        TVPCustomer(0).CDNm = If(NewMemberDG.ro.Item("CustomerTel") Is DBNull.Value, "", NewMemberDG.ro.Item("CustomerTel"))
                        TVPCustomer(0).SearchTel = If(NewMemberDG.ro.Item("CustomerName") Is DBNull.Value, "", NewMemberDG.ro.Item("CustomerName"))
                        TVPCustomer(0).SearchItem = SearchItem.Name
                        TVPCustomer(0).FirstFocuse = False
                        TVPCustomer(0).PopupClose2 = True
                    End If
                Else
                    If FormSetting.DisplayMsg Then MsgBox(CultureText(92), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, CultureText(102))
                    If Not FormSetting.DisplayMsg Then MsgBox(CultureText(92), MsgBoxStyle.Exclamation, CultureText(102))

                    If sender.Name = SearchTel.Name Then
                        TVPCustomer(0).WorkType = 0
                        TVPCustomer(0).FirstFocuse = True
                        TVPCustomer(0).CDNm = ""
                        TVPCustomer(0).CDMemberCode = ""
                        TVPCustomer(0).CDNo = 0
                        TVPCustomer(0).FirstFocuse = True
                        TVPCustomer(0).SearchTel = sender.Text
                        TVPCustomer(0).SearchItem = SearchItem.Name
                        TelNumber0.Text = sender.Text
                    Else
                        TVPCustomer(0).SearchItem = SearchItem.None
                    End If
                    TVPCustomer(0).PopupClose2 = True

                End If

            End If

            sender.Text = ""
        End If

    End Sub

    Private Sub DGVCustomer_KeyDown(sender As DataGridView, e As KeyEventArgs) Handles DGVOrders.KeyDown, DGVPayBillOrders.KeyDown, DGVCanceledOrders.KeyDown

        If sender.Rows.Count <= 1 Then Exit Sub

        If e.KeyCode = Keys.Up Then
            Dim cellEvent As New System.Windows.Forms.DataGridViewCellEventArgs(0, If(sender.SelectedCells(0).RowIndex = 0, 0, sender.SelectedCells(0).RowIndex - 1))
            DGVCustomer_CellClick(sender, cellEvent)
        ElseIf e.KeyCode = Keys.Down Then
            Dim cellEvent As New System.Windows.Forms.DataGridViewCellEventArgs(0, If(sender.SelectedCells(0).RowIndex = sender.Rows.Count - 1, sender.Rows.Count - 1, sender.SelectedCells(0).RowIndex + 1))
            DGVCustomer_CellClick(sender, cellEvent)
        End If

    End Sub

    Private Sub DGVTelSlip_KeyDown(sender As DataGridView, e As KeyEventArgs) Handles DGVSelectedGoods.KeyDown

        If sender.Rows.Count <= 1 Then Exit Sub

        If e.KeyCode = Keys.Up Then
            Dim cellEvent As New System.Windows.Forms.DataGridViewCellEventArgs(sender.Columns(NumberCol_.Name).Index, If(sender.SelectedCells(0).RowIndex = 0, 0, sender.SelectedCells(0).RowIndex - 1))
            DGVTelSlip_CellClick(sender, cellEvent)
        ElseIf e.KeyCode = Keys.Down Then
            Dim cellEvent As New System.Windows.Forms.DataGridViewCellEventArgs(sender.Columns(NumberCol_.Name).Index, If(sender.SelectedCells(0).RowIndex = sender.Rows.Count - 1, sender.Rows.Count - 1, sender.SelectedCells(0).RowIndex + 1))
            DGVTelSlip_CellClick(sender, cellEvent)
        End If

    End Sub

    Private Sub ElseBespokenTxt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ElseBespokenTxt.GotFocus

        ShowTouchKeyboard()

    End Sub

    Private Sub SearchName_GotFocus(sender As Object, e As EventArgs) Handles SearchName.GotFocus

        ShowTouchKeyboard()

    End Sub
End Class
End Namespace
