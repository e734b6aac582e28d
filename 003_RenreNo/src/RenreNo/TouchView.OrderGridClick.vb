' Handles a click on a data cell in any of three order grids. It resets the view, loads the
' clicked row's items into the selected-goods grid through GetRoomOrderItems, and then sets column
' visibility, the search number and the customer info box from ClosePermissions values read after
' that call. Any exception gets a source text and is passed to ErrorHandler.
Imports System.Data
Imports System.Data.OleDb
Imports SergeUtils
Imports System.Windows.Forms
Imports System.Windows
Imports System.Drawing
Imports System.Data.SqlClient

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing table bound to DGVSelectedGoods; its rows are cleared on each click, and it is
    ''' replaced only when the load returns a table.
    ''' </summary>
    Dim DGVSelectedItemsDT As DataTable
    Private Sub DGVOrdersRoomsCell_Click(ByVal sender As DataGridView, ByVal e As DataGridViewCellEventArgs) Handles DGVOrders.CellClick, DGVPayBillOrders.CellClick, DGVCanceledOrders.CellClick
        ' Header clicks report row index -1 and are ignored.
        If e.RowIndex > -1 Then
            Try
                Reset_Click()
                If sender.Rows.Count > 0 Then
                    sender.Rows(e.RowIndex).Selected = True
                End If
                ' Clearing before the load means a failed load leaves an empty table rather than
                ' the previous order's items.
                DGVSelectedItemsDT.Rows.Clear()
                StatusTxt.Font = New Font(Language.GetTxt(2835), 14.25, System.Drawing.FontStyle.Bold)
                Dim o As DataTable =
                    CType(GetRoomOrderItems(sender.Name, sender.Rows(e.RowIndex), DGVSelectedGoods, StatusTxt, TotalPriceTxt,
                                      DiscountTxt, OrderNumberTxt, Nothing, False), DataTable)
                ' When the load returns Nothing the old, already emptied table is kept, and the
                ' view is reset again before leaving.
                DGVSelectedItemsDT = If(o, DGVSelectedItemsDT)
                If o Is Nothing Then
                    Reset_Click()
                    Exit Sub
                End If
                DGVSelectedGoods.DataSource = DGVSelectedItemsDT
                ClosePermissions.DeleteOrderEdit = False
                Dim editPayments As List(Of Payment) = ClosePermissions.DeleteOrderEditPayments.ToList()
                Dim matchingPaymentIndex As Integer = editPayments.FindIndex(Function(x) x.PayMethod = Language.GetTxt(203394))
                ' The column setup runs when an edit payment has a PayMethod equal to this text,
                ' or when the setting keyed by the same text is off.
                If matchingPaymentIndex > -1 OrElse Not ApplySetting(Language.GetTxt(203394)) Then
                    ' Each grid sets its own DGVOrdersIndex. The first grid always shows the first
                    ' column and shows the other two only outside user mode; the other two grids
                    ' hide all three.
                    If sender.Name = Language.GetTxt(640908) Then
                        DGVOrdersIndex = ""
                        DGVSelectedGoods.Columns(Language.GetTxt(8246)).Visible = True
                        DGVSelectedGoods.Columns(Language.GetTxt(232152)).Visible = Not UserSettings.IsUserMode
                        DGVSelectedGoods.Columns(Language.GetTxt(232232)).Visible = Not UserSettings.IsUserMode
                    ElseIf sender.Name = Language.GetTxt(851768) Then
                        DGVOrdersIndex = Language.GetTxt(25083)
                        DGVSelectedGoods.Columns(Language.GetTxt(8246)).Visible = False
                        DGVSelectedGoods.Columns(Language.GetTxt(232152)).Visible = False
                        DGVSelectedGoods.Columns(Language.GetTxt(232232)).Visible = False
                    ElseIf sender.Name = Language.GetTxt(851801) Then
                        DGVOrdersIndex = Language.GetTxt(168231)
                        DGVSelectedGoods.Columns(Language.GetTxt(8246)).Visible = False
                        DGVSelectedGoods.Columns(Language.GetTxt(232152)).Visible = False
                        DGVSelectedGoods.Columns(Language.GetTxt(232232)).Visible = False
                    End If
                End If
                SearchNumber.Text = CStr(ClosePermissions.SearchNumber)
                ResetRadif(DGVSelectedGoods)
                ' The customer text counts as present only if something remains after the marker
                ' text is removed. It is made visible when the default setting is on or the mode
                ' is not Allowed_N_Times; otherwise only its text changes.
                If Not ClosePermissions.UserCustomerInfo Is Nothing AndAlso
                   Not ClosePermissions.UserCustomerInfo.Replace(Language.GetTxt(3402), "") = "" Then
                    If (UserSettings.CustomerInfoDefault) OrElse
                       Not (UserSettings.CustomerInfoMode = CustomerInfoModes.Allowed_N_Times) Then CustomerInfoText.Visible = True
                    CustomerInfoText.Text = ClosePermissions.UserCustomerInfo
                    CustomerInfoText.BringToFront()
                End If
            Catch ex As Exception
                ex.Source = Language.GetTxt(883176)
                ErrorHandler(ex, True)
            End Try
        End If
    End Sub
End Class
End Namespace
