' Handles the touch sales form's tool buttons: reopening the number dialog, printing a tax receipt
' for the current payment, launching the Windows on-screen keyboard and character map, and picking
' add-ons for the selected grid row. Printing and add-on selection read shared state from
' TagPubForm, the goods grid and MessageList. Each message box picks its style from
' check_system.EnableSound.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Media
Imports Newtonsoft.Json

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    Dim Process As Process
    Private Sub RjButton2_Click(sender As Button, e As EventArgs) Handles OrderNumberTxt.Click
        ' Closing first lets ShowDialog run even if the form is still open, because WinForms
        ' throws when ShowDialog is called on a visible form.
        NumberFormView.Close()
        NumberFormView.ShowDialog()
    End Sub
    Private Sub RjButton3_Click(sender As Button, e As EventArgs) Handles OfficialPrintButt.Click
        Try
            ' A zero amount only shows a warning and prints nothing.
            If TagPubForm.CashCash = 0 Then
                If check_system.EnableSound = True Then MsgBox("Заплатите чеком", MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, MultiLanguage.Language.InfoFrame)
                If check_system.EnableSound = False Then
                    Dim Ans = MsgBox("Заплатите чеком", MsgBoxStyle.Exclamation, MultiLanguage.Language.InfoFrame)
                End If

            Else

                ' Standard tax clients must answer Yes to go on; any other answer leaves the sale
                ' unprinted.
                If check_system.Type_registration = Type_register_Client.Standart_Tax_Client Then
                    If MsgBox(MultiLanguage.Language.CashErrTumar, MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.MsgBoxRight, "") <> MsgBoxResult.Yes Then Exit Sub
                End If


                ' The text returned by PrintCheckTax is shown to the user as the receipt result.
                Dim messageTax As String = PrintModel.PrintCheckTax(TagPubForm.CashCash, TagPubForm.ClientName, TagPubForm.ClientCode)

                If check_system.EnableSound = True Then Dim dd = MsgBox(messageTax, vbMsgBoxRight + vbMsgBoxRtlReading, MultiLanguage.Language.InfoCheckText)

                If check_system.EnableSound = False Then
                    MsgBox(messageTax, MsgBoxStyle.OkOnly, MultiLanguage.Language.InfoCheckText)

                End If

                ' The reset runs only after the message is closed. If printing throws, the Catch
                ' block shows an error and the form keeps its data.
                Reset_Click()


            End If
        Catch ex As Exception
            If check_system.EnableSound = True Then Dim Ans = MsgBox(MultiLanguage.Language.OtherErrTumar, vbMsgBoxRight + vbMsgBoxRtlReading + vbCritical + vbQuestion, MultiLanguage.Language.InfoFrame)
            If check_system.EnableSound = False Then
                MsgBox(MultiLanguage.Language.OtherErrTumar, MsgBoxStyle.Exclamation, MultiLanguage.Language.InfoFrame)

            End If

        End Try
    End Sub
    Private Sub RjButton4_Click(sender As Object, e As EventArgs) Handles VirtualKeyboardButt.Click
        ' The Process field holds only the most recently started utility; each click overwrites
        ' it.
        Process = Diagnostics.Process.Start("osk")
        ClosedEventClass.FormCloseSendProcess()
    End Sub

    Private Sub RjButton6_Click(sender As Object, e As EventArgs) Handles CalButt.Click
        Process = Diagnostics.Process.Start("charmap")

        Me.DGVSelectedGoods.Focus()
    End Sub

    Dim ListNomenclatureSelected As List(Of NomenclatureSubBase)
    Private Sub RjButton7_Click(sender As Object, e As EventArgs) Handles BespokenButt.Click

        ' AndAlso reads ClientBuyerList.Length only when the earlier checks pass, including the
        ' null check.
        If DGVSelectedGoods.RowCount > 0 _
            And DGVSelectedGoods.Columns(DelCol.Name).Visible = True _
            And ClientBuyerList IsNot Nothing _
            AndAlso ClientBuyerList.Length > 0 Then

            If TagPubForm_Settings.MultipleAddWithSeller = True Then


                If DGVSelectedGoods.SelectedCells.Count > 0 Then

                    SelectBespoken.Close()
                    ' Finds the MessageList entry whose GoodID equals the topic cell of the row
                    ' that holds the first selected cell; -1 means there is no match and no
                    ' dialog.
                    Dim IndexBespoken = MessageList.ToList().FindIndex(Function(m) m.GoodID = DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(TopicCol_.Name).Value)

                    If IndexBespoken > -1 Then

                        ' Bespoken holds comma-separated IDs, so "3,7" becomes two entries; a null
                        ' value is passed on as Nothing.
                        SelectBespoken.GoodBespoken = If(MessageList(IndexBespoken).Bespoken Is Nothing, Nothing, MessageList(IndexBespoken).Bespoken.Split(","))
                        SelectBespoken.GoodTopic = DGVSelectedGoods.Rows(DGVSelectedGoods.SelectedCells(0).RowIndex).Cells(TopicCol_.Name).Value
                        ' This must run before the loop below, because it fills
                        ' ListNomenclatureSelected for this row.
                        LoadNomenclatureSelected(DGVSelectedGoods.SelectedCells(0).RowIndex)
                        SelectBespoken.LastBespokenID = New List(Of Integer)

                        Dim result As System.Windows.Forms.DialogResult
                        For i As Integer = 0 To ListNomenclatureSelected.Count - 1
                            SelectBespoken.LastBespokenID.Add(ListNomenclatureSelected(i).NomenclatureID)
                        Next

                        result = SelectBespoken.ShowDialog(CType(sender, IWin32Window))

                        If result = System.Windows.Forms.DialogResult.OK Then
                            WrightBespoken(SelectBespoken.BespokenID, False)

                            ' ListCheck is set only when the dialog returns a non-empty ID string.
                            If SelectBespoken.BespokenID <> "" Then TagPubForm.ListCheck = True
                        End If
                    End If
                End If

            Else

                ' When multiple add with seller is off, the error text goes into the last row's
                ' cash cell.
                Dim itemsearch = DGVSelectedGoods.Rows.Item(DGVSelectedGoods.RowCount - 1)
                itemsearch.Cells("columncash").Value = MultiLanguage.Language.CashErrNothing

                MsgBox(MultiLanguage.Language.OtherErrTumar, vbMsgBoxRight + vbMsgBoxRtlReading)

            End If

        End If
        ' The grid gets focus back on every path, including when no condition matched.
        DGVSelectedGoods.Focus()

    End Sub


End Class
End Namespace
