' Adds a row to the facture's selected-stuff list when a data row in DGVStuff is clicked. The
' handler builds a filter from the clicked row's SubTotalKharid value and the facture type, and
' uses it to find the row's stack in StackInfo or SubStackInfo. It then fills default columns. For
' stock-checked facture types it may reject the row with a message. Accepted rows go into
' SelectedStuffs, which is rebound to DGV_SelectedStuffs before CalFacture runs, so SelectedStuffs
' must already hold a table with the needed columns before the first click.
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json.Linq
Imports TaxCollectData.Library.Model

Imports OnBarcode.Barcode
Imports ThoughtWorks.QRCode.Codec
Imports LanviRa


Imports System.Net.NetworkInformation
Imports System.Drawing.Text
Imports CalraRel.FiscalPrinterHandle
Imports System.Drawing.Drawing2D
Imports SergeUtils.Encryption
Imports System.ServiceModel.Security.Tokens
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports SergeUtils
Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class SelectedFacture
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Working table of chosen stuff rows; each accepted click appends one row, and the table is
    ''' rebound as the data source of DGV_SelectedStuffs.
    ''' </summary>
    Dim SelectedStuffs As DataTable
    ''' <summary>
    ''' When False, the bill-of-lading check in AddSelectedStuff is skipped and rows are added
    ''' without it.
    ''' </summary>
    Dim DiffrentSalesInSTore As Boolean

    Private Sub AddSelectedStuff(sender As DataGridView, e As DataGridViewCellEventArgs) Handles DGVStuff.CellClick
        Dim StuffName As String
        ' Passed to both bill-of-lading checks and shown as the message text when they reject the
        ' row.
        Dim bn As String
        ' Clicks on the header row give RowIndex -1 and are ignored.
        If e.RowIndex > -1 Then
            ' Facture types 2, 3, 5, 7, 8, 11 and 12 are the ones whose stack is checked before
            ' the row is accepted.
            Dim CheckStackFacture As Boolean = FactoreTypeID = 2 Or FactoreTypeID = 3 Or FactoreTypeID = 5 Or FactoreTypeID = 7 Or FactoreTypeID = 8 Or FactoreTypeID = 12 Or FactoreTypeID = 11

            Dim SelectedStuffsRow = SelectedStuffs.NewRow
            ' The clicked grid row must be bound to a DataRowView; its underlying DataRow supplies
            ' every copied value.
            Dim CurrentRow = CType(sender.Rows(e.RowIndex).DataBoundItem, DataRowView).Row

            SelectedStuffsRow(Scm.SubTotalKharidColName) = CurrentRow(Scm.SubTotalKharidColName)

            Dim StackInfoes As DataRow()
            'Stack Type
            If CurrentRow(Scm.SubTotalKharidColName) Mod 10 = 0 Then
                ' A value ending in 0 (e.g. 120) is handled with StuffTypes and StackInfo, so this
                ' finds the first StuffTypes entry whose TypeCode is 0.
                Dim TypeCodeIndex As Int32 = StuffTypes.ToList.FindIndex(Function(p) p.TypeCode = CurrentRow(Scm.SubTotalKharidColName) Mod 10)
                ' StuffName is only assigned in this branch; it is used later for type 14
                ' factures.
                StuffName = StuffTypes(TypeCodeIndex).StuffTypeName
                If FactoreTypeID = 10 Or FactoreTypeID = 12 Then
                    ' Types 10 and 12 take only stack rows whose SubTotalKharid equals the clicked
                    ' value.
                    StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & "='" & CurrentRow(Scm.SubTotalKharidColName) & "'")
                ElseIf FactoreTypeID = 5 Then 'برگشت از خرید
                    ' Builds a quoted IN list of each purchase item times 10 plus 1, then the
                    ' clicked value times 10 plus 1; for items {3,4} and a clicked value of 20 the
                    ' filter becomes in('31','41','201').
                    Dim ItemsSubTotal As String = ""
                    If StuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing Then
                        For i = 0 To StuffTypes(TypeCodeIndex).KharidItemsList.Length - 1
                            If i > 0 Then
                                ItemsSubTotal = ItemsSubTotal & ","
                            End If
                            ItemsSubTotal = ItemsSubTotal & "'" & (StuffTypes(TypeCodeIndex).KharidItemsList(i) * 10 + 1) & "'"
                        Next
                    End If
                    If ItemsSubTotal <> "" Then
                        ItemsSubTotal = ItemsSubTotal & ","
                    End If
                    ItemsSubTotal = ItemsSubTotal & "'" & (CurrentRow(Scm.SubTotalKharidColName) * 10 + 1) & "'"
                    StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal & ")")
                    ' With no matching stack rows, fall back to rows whose SubTotalKharid is '0'.
                    If StackInfoes.Count = 0 Then
                        StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                    End If
                ElseIf TypeCodeIndex > -1 AndAlso StuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing AndAlso StuffTypes(TypeCodeIndex).KharidItemsList.Length > 0 Then
                    ' This list starts with the item count and already ends with the closing
                    ' parenthesis: for items {3,4} it is '2','30','40'), so the Select below adds
                    ' no bracket and the count is also one of the matched values.
                    Dim ItemsSubTotal As String = ""
                    If StuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing Then
                        For i = 0 To StuffTypes(TypeCodeIndex).KharidItemsList.Length - 1
                            If i = 0 Then
                                ItemsSubTotal = ItemsSubTotal & "'" & StuffTypes(TypeCodeIndex).KharidItemsList.Length & "',"
                            End If
                            If i > 0 Then
                                ItemsSubTotal = ItemsSubTotal & ","
                            End If
                            ItemsSubTotal = ItemsSubTotal & "'" & StuffTypes(TypeCodeIndex).KharidItemsList(i) * 10 & "'"
                            If i = StuffTypes(TypeCodeIndex).KharidItemsList.Length - 1 Then
                                ItemsSubTotal = ItemsSubTotal & ")"
                            End If
                        Next
                    End If
                    StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal)
                    ' For types 13 and 11, a non-empty match is queried again with Stack > 0
                    ' added, giving in('2','30','40') and Stack > 0; an empty match falls back to
                    ' '0'.
                    If FactoreTypeID = 13 Or FactoreTypeID = 11 Then 'Born Khord Type
                        If StackInfoes.Count = 0 Then
                            StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                        Else
                            StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal & " and " & Scm.StackColName & " > 0")
                        End If
                    Else
                        ' Other types keep the first match and only fall back to '0' when it is
                        ' empty.
                        If StackInfoes.Count = 0 Then
                            StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                        End If
                    End If
                Else
                    ' Without a purchase-item list, the stack row must match the clicked value
                    ' exactly.
                    StackInfoes = StackInfo.Select(Scm.SubTotalKharidColName & "='" & CurrentRow(Scm.SubTotalKharidColName) & "'")
                End If
            Else
                ' Same lookup shape on the sub tables; TypeCode is matched against the nonzero
                ' remainder, e.g. 7 for 127, and StuffName stays unassigned.
                Dim TypeCodeIndex As Int32 = SubStuffTypes.ToList.FindIndex(Function(p) p.TypeCode = CurrentRow(Scm.SubTotalKharidColName) Mod 10)
                If FactoreTypeID = 10 Or FactoreTypeID = 12 Then
                    StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & "='" & CurrentRow(Scm.SubTotalKharidColName) & "'")
                ElseIf FactoreTypeID = 5 Then 'برگشت از خرید
                    Dim ItemsSubTotal As String = ""
                    If SubStuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing Then
                        For i = 0 To SubStuffTypes(TypeCodeIndex).KharidItemsList.Length - 1
                            If i > 0 Then
                                ItemsSubTotal = ItemsSubTotal & ","
                            End If
                            ItemsSubTotal = ItemsSubTotal & "'" & (SubStuffTypes(TypeCodeIndex).KharidItemsList(i) * 10 + 1) & "'" 'Return kharid have +1 because of returning kharid
                        Next
                    End If
                    If ItemsSubTotal <> "" Then
                        ItemsSubTotal = ItemsSubTotal & ","
                    End If
                    ' As in the StuffTypes branch, the clicked value itself is appended last,
                    ' times 10 plus 1.
                    ItemsSubTotal = ItemsSubTotal & "'" & (CurrentRow(Scm.SubTotalKharidColName) * 10 + 1) & "'"
                    StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal & ")")
                    If StackInfoes.Count = 0 Then
                        StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                    End If
                ElseIf TypeCodeIndex > -1 AndAlso SubStuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing AndAlso SubStuffTypes(TypeCodeIndex).KharidItemsList.Length > 0 Then
                    Dim ItemsSubTotal As String = ""

                    If SubStuffTypes(TypeCodeIndex).KharidItemsList IsNot Nothing Then
                        For i = 0 To SubStuffTypes(TypeCodeIndex).KharidItemsList.Length - 1
                            If i = 0 Then
                                ItemsSubTotal = ItemsSubTotal & "'" & SubStuffTypes(TypeCodeIndex).KharidItemsList.Length & "',"
                            End If
                            If i > 0 Then
                                ItemsSubTotal = ItemsSubTotal & ","
                            End If
                            ItemsSubTotal = ItemsSubTotal & "'" & SubStuffTypes(TypeCodeIndex).KharidItemsList(i) * 10 & "'"
                            If i = SubStuffTypes(TypeCodeIndex).KharidItemsList.Length - 1 Then
                                ItemsSubTotal = ItemsSubTotal & ")"
                            End If
                        Next
                    End If

                    StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal)
                    ' The types 13 and 11 rule here mirrors the StuffTypes branch: re-query with
                    ' Stack > 0, or fall back to '0'.
                    If FactoreTypeID = 13 Or FactoreTypeID = 11 Then 'Born Khord Type
                        If StackInfoes.Count = 0 Then
                            StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                        Else
                            StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & " in(" & ItemsSubTotal & " and " & Scm.StackColName & " > 0")
                        End If
                    Else
                        If StackInfoes.Count = 0 Then
                            StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & "='0'")
                        End If
                    End If
                Else
                    StackInfoes = SubStackInfo.Select(Scm.SubTotalKharidColName & "='" & CurrentRow(Scm.SubTotalKharidColName) & "'")
                End If
            End If
            If StackInfoes IsNot Nothing Then
                ' The stack is copied only when exactly one stack row matched; zero or several
                ' matches leave it DBNull, which later becomes 0.
                If StackInfoes.Count = 1 Then
                    SelectedStuffsRow(Scm.StackColName) = StackInfoes(0)(Scm.StackColName)
                End If
            End If
            Dim SelectedRowIndex As Integer = -1
            If SelectedRowIndex = -1 Then
                SelectedStuffsRow(Scm.OrderColName) = CurrentRow(Scm.OrderColName)
                ' New rows start with Wezin 1 and the remaining code columns at 0.
                SelectedStuffsRow(Scm.WezinColName) = 1
                SelectedStuffsRow(Scm.IssueCodeColName) = 0
                SelectedStuffsRow(Scm.NashiCodeColName) = 0
                SelectedStuffsRow(Scm.HasImagesColName) = 0
                SelectedStuffsRow(Scm.RasCodeCodeColName) = 0
                ' Type 2 copies the clicked row's KharidCode into the KharidCode, GeneralKharid,
                ' GeneralSale and StoreCode columns; other types set all four to 0.
                If FactoreTypeID = 2 Then
                    SelectedStuffsRow(Scm.KharidCodeColName) = CurrentRow(Scm.KharidCodeColName)
                    SelectedStuffsRow(Scm.GeneralKharidColName) = CurrentRow(Scm.KharidCodeColName)
                    SelectedStuffsRow(Scm.GeneralSaleColName) = CurrentRow(Scm.KharidCodeColName)
                    SelectedStuffsRow(Scm.StoreCodeColName) = CurrentRow(Scm.KharidCodeColName)
                Else
                    ' For type 14 with a farosh client type, StuffID is set to the StuffTypes name
                    ' found above.
                    If FactoreTypeID = 14 AndAlso Codes.ClientType.IsFarosh Then
                        SelectedStuffsRow(Scm.StuffID) = StuffName
                    End If
                    SelectedStuffsRow(Scm.KharidCodeColName) = 0
                    SelectedStuffsRow(Scm.GeneralKharidColName) = 0
                    SelectedStuffsRow(Scm.GeneralSaleColName) = 0
                    SelectedStuffsRow(Scm.StoreCodeColName) = 0
                End If
                ' The check runs only for stock-checked types with a positive stack while
                ' DiffrentSalesInSTore is True. The DBNull test comes before the > 0 test, so
                ' AndAlso stops before comparing DBNull. The stack is integer-divided by 10, so 57
                ' gives 5. When the facture date differs from TodayDate, the check first runs with
                ' FactureDate and FactureTime. A failure there, or in the plain check, shows the
                ' message and leaves SelectedStuffs unchanged.
                If CheckStackFacture AndAlso
                    Not SelectedStuffsRow(Scm.StackColName) Is DBNull.Value AndAlso
                    SelectedStuffsRow(Scm.StackColName) > 0 AndAlso DiffrentSalesInSTore AndAlso
                    ((FactureDate <> TodayDate AndAlso Not CheckIfBillOfLandingNumberIsValidOrNot(SelectedStuffsRow(Scm.SubTotalKharidColName), SelectedStuffsRow(Scm.StackColName) \ 10, SelectedStuffsRow(Scm.WezinColName), bn, , FactureDate, FactureTime)) OrElse
                    Not CheckIfBillOfLandingNumberIsValidOrNot(SelectedStuffsRow(Scm.SubTotalKharidColName), SelectedStuffsRow(Scm.StackColName) \ 10, SelectedStuffsRow(Scm.WezinColName), bn)) Then
                    MsgBox(bn, MsgBoxStyle.Critical + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, titles)
                    Return
                End If
                ' Rows without a single matching stack row are stored with stack 0.
                If SelectedStuffsRow(Scm.StackColName) Is DBNull.Value Then
                    SelectedStuffsRow(Scm.StackColName) = 0
                End If

                SelectedStuffs.Rows.Add(SelectedStuffsRow)
                SelectedRowIndex = SelectedStuffs.Rows.Count - 1
            End If
            ' Rebinding refreshes the grid, and the change flag marks the selected list as
            ' modified.
            DGV_SelectedStuffs.DataSource = SelectedStuffs
            DGV_SelectedStuffs_Change = True
            ResetRadif(DGV_SelectedStuffs)
            ' For type 2, the store-column change handler runs for every selected row, not just
            ' the new one. It is driven by a synthetic cell event at the StoreIDCol column for
            ' each row index.
            If FactoreTypeID = 2 Then
                For i As Integer = 0 To SelectedStuffs.Rows.Count - 1
                    Dim ev As New DataGridViewCellEventArgs(DGV_SelectedStuffs.Columns(StoreIDCol.Name).Index, i)
                    FactorDtgr_CellValueChanged(DGV_SelectedStuffs, ev)
                Next
            End If

            ' Recomputes the facture once the selected rows are final.
            Call CalFacture()
        End If
    End Sub
End Class
End Namespace
