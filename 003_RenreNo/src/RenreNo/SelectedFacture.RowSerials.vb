' Walks the stock rows of one invoice and opens the SelectSN dialog once per row, so serial
' numbers can be taken for each item. It makes two passes, each over its own query result for the
' invoice. Before each dialog it resets and fills SelectSN's properties, optionally with
' comma-joined component IDs and per-unit quantities. A row with a null ID stops the whole method.
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Header
Imports RenreNo.SingleRecipe
Imports CalraRel.LanviRa
Imports SergeUtils
Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits Form

    ''' <summary>
    ''' Each SelectSN.ShowDialog call blocks, so rows are handled one at a time, and the first pass
    ''' finishes before the second query runs.
    ''' </summary>
    Private Sub LoadStuffsSn(ByVal factureGuid As Guid)
        Dim DTT As DataTable = DbSql.GetDataTable(My.Resources.MainStuffID_Not_Null + factureGuid.ToString + My.Resources.OrOrderNotZero, True, True, True, 30UI, False, True)
        If DTT.Rows.Count > 0 Then
            For i = 0 To DTT.Rows.Count - 1
                ' A null ID shows the error and exits the Sub, so any later rows and the whole
                ' second pass are skipped.
                If DTT.Rows(i)(My.Resources.ID) Is DBNull.Value Then
                    MsgBox(My.Resources.LoadStuffsSn_Error, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources.Alert)
                    Exit Sub
                Else
                    ' Every property is reassigned here, with the optional ones set to Nothing, so
                    ' values from the previous row cannot carry into this dialog.
                    SelectSN.Close()
                    SelectSN.New_Method = True
                    SelectSN.FactureID = factureGuid
                    ' The sign is dropped, so a row with Number -3 gives the dialog 3.
                    SelectSN.Number = Math.Abs(CInt(DTT.Rows(i)(My.Resources.Number)))
                    SelectSN.BesIngreIDs = Nothing
                    SelectSN.BesNumbers = Nothing
                    SelectSN.fromStoreID = Nothing
                    SelectSN.StuffName = DTT.Rows(i)(My.Resources.StuffName)
                    SelectSN.IDRecieve = DTT.Rows(i)(My.Resources.ID)
                    ' This pass encodes the ID as StuffID*10+1; for example, StuffID 42 becomes
                    ' 421.
                    SelectSN.StuffID = CInt(DTT.Rows(i)(My.Resources.StuffID) * 10 + 1)
                    ' A Guid compared with Nothing is compared with Guid.Empty, so both a DBNull
                    ' and an all-zero Guid skip the component lookup.
                    If DTT.Rows(i)(My.Resources.Bes_Ingredient_ID) IsNot DBNull.Value AndAlso CType(DTT.Rows(i)(My.Resources.Bes_Ingredient_ID), Guid) <> Nothing Then
                        Dim DTT2 As DataTable = DbSql.GetDataTable(My.Resources.QueueNumber + DTT.Rows(i)(My.Resources.Bes_Ingredient_ID).ToString + My.Resources.OrOrderNotZero, True, True, True, 30UI, False, True)
                        If DTT2.Rows.Count > 0 Then
                            SelectSN.BesIngreIDs = ""
                            For j = 0 To DTT2.Rows.Count - 1
                                ' A separator goes before every element except the first, so three
                                ' rows give a list of three values joined by two separators.
                                If j > 0 Then
                                    SelectSN.BesIngreIDs += My.Resources.CommaSeparate
                                    SelectSN.BesNumbers += My.Resources.CommaSeparate
                                End If
                                SelectSN.BesIngreIDs &= DTT2.Rows(j)(My.Resources.Bes_ID)
                                ' Each component quantity is divided by the row's absolute Number,
                                ' giving a per-unit figure; for example, 6 over 3 gives "2". "/"
                                ' is floating division, so a zero Number gives Infinity, not an
                                ' exception.
                                SelectSN.BesNumbers &= DTT2.Rows(j)(My.Resources.Number) / SelectSN.Number
                            Next
                        End If
                    End If
                    ' The dialog title uses the first cell of the lookup, and the fallback text is
                    ' used when no row comes back.
                    Dim dt As DataTable = DbSql.GetDataTable(My.Resources.GetStuffName & DTT.Rows(i)(My.Resources.StuffID) & My.Resources.Utf8Check, True, True, True, 30UI, False, True)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        SelectSN.Text = My.Resources.ValtetecToTakeSn & dt.Rows(0)(0) & My.Resources.EndParantez
                    Else
                        SelectSN.Text = My.Resources.ValtetecToTakeSn2
                    End If
                    If SelectSN.ShowDialog() = DialogResult.OK Then
                    End If
                End If
            Next
        End If
        ' The second pass re-queries the invoice with a different resource query and repeats the
        ' same per-row steps with the differences noted below.
        DTT = DbSql.GetDataTable(My.Resources.MainStuffID_NotNullToRelaod + factureGuid.ToString + My.Resources.OrOrderNotZero, True, True, True, 30UI, False, True)
        If DTT.Rows.Count > 0 Then
            For i = 0 To DTT.Rows.Count - 1
                If DTT.Rows(i)(My.Resources.ID) Is DBNull.Value Then
                    MsgBox(My.Resources.LoadStuffsSn_Error, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, My.Resources.Alert)
                    Exit Sub
                Else
                    SelectSN.Close()
                    SelectSN.New_Method = True
                    SelectSN.FactureID = factureGuid
                    SelectSN.Number = Math.Abs(CInt(DTT.Rows(i)(My.Resources.Number)))
                    SelectSN.BesIngreIDs = Nothing
                    SelectSN.StuffName = DTT.Rows(i)(My.Resources.StuffName)
                    SelectSN.IDRecieve = DTT.Rows(i)(My.Resources.ID)
                    ' This pass encodes Bes_ID*10 with no +1; for example, Bes_ID 42 becomes 420.
                    SelectSN.StuffID = CInt(DTT.Rows(i)(My.Resources.Bes_ID) * 10)
                    SelectSN.BesNumbers = Nothing
                    SelectSN.fromStoreID = Nothing
                    ' A source store is passed only when the raw Number is negative and StoreID is
                    ' positive; otherwise fromStoreID stays Nothing.
                    If DTT.Rows(i)(My.Resources.Number) < 0 AndAlso DTT.Rows(i)(My.Resources.StoreID) > 0 Then
                        SelectSN.fromStoreID = DTT.Rows(i)(My.Resources.StoreID)
                    End If
                    If DTT.Rows(i)(My.Resources.Bes_Ingredient_ID) IsNot DBNull.Value AndAlso CType(DTT.Rows(i)(My.Resources.Bes_Ingredient_ID), Guid) <> Nothing Then
                        ' The extra filter on BeIn1.PIS keeps only components linked to this row's
                        ' Bes_ID, and the ordering resource fixes the order of the joined lists.
                        Dim DTT2 As DataTable = DbSql.GetDataTable(My.Resources.QueueNumber + DTT.Rows(i)(My.Resources.Bes_Ingredient_ID).ToString + My.Resources.OrderByasc & " and BeIn1.PIS = " & DTT.Rows(i)(My.Resources.Bes_ID), True, True, True, 30UI, False, True)
                        If DTT2.Rows.Count > 0 Then
                            SelectSN.BesIngreIDs = ""
                            For j = 0 To DTT2.Rows.Count - 1
                                If j > 0 Then
                                    SelectSN.BesIngreIDs += My.Resources.CommaSeparate
                                    SelectSN.BesNumbers += My.Resources.CommaSeparate
                                End If
                                SelectSN.BesIngreIDs &= DTT2.Rows(j)(My.Resources.Bes_ID)
                                SelectSN.BesNumbers &= DTT2.Rows(j)(My.Resources.Number) / SelectSN.Number
                            Next
                        End If
                    End If
                    ' The title lookup here is keyed by Bes_ID, not by StuffID as in the first
                    ' pass.
                    Dim dt As DataTable = DbSql.GetDataTable(My.Resources.ValtetecToTakeSn_From_Recieve & DTT.Rows(i)(My.Resources.Bes_ID) & My.Resources.ValtetecToTakeSn_From_Recieve2, True, True, True, 30UI, False, True)
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        SelectSN.Text = My.Resources.ValtetecToTakeSn & dt.Rows(0)(0) & My.Resources.EndParantez
                    Else
                        SelectSN.Text = My.Resources.ValtetecToTakeSn2
                    End If
                    ' The dialog result does not change what happens next; the loop moves on to
                    ' the next row either way.
                    If SelectSN.ShowDialog() = DialogResult.OK Then
                    End If
                End If
            Next
        End If
    End Sub
End Class
End Namespace
