' Shows the Withdrawal_Ingredient rows recorded against one FactureID in a grid, with an added
' total row, and can export or print that grid. Load runs OpenInit for the default view. The two
' ordering checkboxes act as mutually exclusive options, and each rebuilds the grid, optionally
' merged per IngredientID. CB_Group only re-runs whichever ordering box is checked. The caller
' must set FactureID before the form loads, because every query filters on it. Printing reads
' _FactureNumber, _CustomerName and the RecieveDate that OpenInit stored.
Imports LanviRa

Namespace RenreNo
Public Class SelectedFactureCost
    ''' <summary>
    ''' Put into the WHERE clause of every query, so it must be assigned before Load fires.
    ''' </summary>
    Public FactureID As Guid
    ''' <summary>
    ''' Set only by OpenInit, from the first result row. It stays 0 when the facture has no rows,
    ''' and the print header reads it.
    ''' </summary>
    Dim RecieveDate As Integer
    Public _FactureNumber As Integer
    Public _CustomerName As String

    ''' <summary>
    ''' Escape reaches the form before the focused control because OpenInit turns KeyPreview on.
    ''' </summary>
    Private Sub SelectedFactureCost_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub
    Private Sub OpenInit() Handles MyBase.Load
        Try
            KeyPreview = True
            DGVCost.Columns(SNCol.Name).Visible = True
            Dim DT_CostItems As DataTable
            ' Both branches run the same query, so CB_Group does not change the default view.
            If CB_Group.Checked Then
                DT_CostItems = QueryDtFromDB("SELECT Withdrawal_Ingredient.*,Inventory_Ingredient.Topic FROM Withdrawal_Ingredient INNER JOIN Inventory_Ingredient ON Inventory_Ingredient.ID=Withdrawal_Ingredient.IngredientID WHERE Withdrawal_Ingredient.FactureID='" & FactureID.ToString & "'", True, True, True, 30, False, True)
            Else 'Not Group
                DT_CostItems = QueryDtFromDB("SELECT Withdrawal_Ingredient.*,Inventory_Ingredient.Topic FROM Withdrawal_Ingredient INNER JOIN Inventory_Ingredient ON Inventory_Ingredient.ID=Withdrawal_Ingredient.IngredientID WHERE Withdrawal_Ingredient.FactureID='" & FactureID.ToString & "'", True, True, True, 30, False, True)
            End If
            ' TPrice values are converted to ULong as they are added. A negative or non-numeric
            ' value throws, and the Catch below reports it.
            Dim Total As ULong = 0
            For i = 0 To DT_CostItems.Rows.Count - 1
                Total += DT_CostItems.Rows(i)("TPrice")
                ' Reads row 0 on every pass. On an empty result the loop never runs, and
                ' RecieveDate keeps its earlier value.
                RecieveDate = DT_CostItems.Rows(0)("RecieveDate_Farsi")
            Next
            ' The total row is added to the bound table, so it shows as the last grid row and is
            ' exported and printed with the data. Only Topic and TPrice are filled; the other
            ' columns stay null.
            Dim Row As DataRow = DT_CostItems.NewRow()
            Row("Topic") = "جمع"
            Row("TPrice") = Total
            DT_CostItems.Rows.Add(Row)
            DGVCost.DataSource = DT_CostItems
            Lb_Total.Text = "جمع کل: " & Total.ToString("N0")

            ' Hiding happens after binding, so the price columns stay hidden for users without
            ' this permission however the data was loaded.
            If Not CurrentUser.HasPermission("MadeReportsWithPrice") Then
                DGVCost.Columns(PriceCol.Name).Visible = False
                DGVCost.Columns(TPriceCol.Name).Visible = False
            End If

        Catch ex As Exception
            ShowException(ex, True)
        End Try
    End Sub


    Private Sub DGVCost_DataError(sender As Object, e As DataGridViewDataErrorEventArgs)
        ShowException(e.Exception, True)
        MsgBox(e.Exception.ToString)
    End Sub

    ''' <summary>
    ''' Shared by both ordering checkboxes. Checking one unchecks the other, which re-enters this
    ''' handler with Checked False. That call reaches the Else branch but skips OpenInit because the
    ''' sender's box is still checked.
    ''' </summary>
    Private Sub CB_BaseIntegration_CheckedChanged(sender As CheckBox, e As EventArgs) Handles CB_BaseBaseIntegration.CheckedChanged, CB_BaseIntegration.CheckedChanged
        If sender.Checked Then
            Try
                Dim dt_CostItems As DataTable
                If sender.Name = CB_BaseIntegration.Name Then
                    CB_BaseBaseIntegration.Checked = False
                    ' No join here, so rows come straight from Withdrawal_Ingredient ordered by
                    ' its TopicEnd column.
                    dt_CostItems = QueryDtFromDB("SELECT Withdrawal_Ingredient.* FROM Withdrawal_Ingredient WHERE Withdrawal_Ingredient.FactureID='" & FactureID.ToString & "' ORDER BY Withdrawal_Ingredient.TopicEnd ASC", True, True, True, 30, False, True)
                    DGVCost.DataSource = dt_CostItems
                ElseIf sender.Name = CB_BaseBaseIntegration.Name Then
                    CB_BaseIntegration.Checked = False
                    ' Joined only to order the rows by the ingredient's CustomID.
                    dt_CostItems = QueryDtFromDB("SELECT Withdrawal_Ingredient.*,Inventory_Ingredient.CustomID FROM Withdrawal_Ingredient INNER JOIN Inventory_Ingredient ON Inventory_Ingredient.ID=Withdrawal_Ingredient.IngredientID WHERE Withdrawal_Ingredient.FactureID='" & FactureID.ToString & "' ORDER BY Inventory_Ingredient.CustomID ASC", True, True, True, 30, False, True)
                End If

                Dim Total As ULong = 0
                If CB_Group.Checked Then
                    DGVCost.Columns(SNCol.Name).Visible = False
                    ' The grouped table copies the query's column names and types so the same grid
                    ' columns bind to it.
                    Dim dt_CostItems_Group As New DataTable
                    Dim r As DataRow
                    For i = 0 To dt_CostItems.Columns.Count - 1
                        dt_CostItems_Group.Columns.Add(dt_CostItems.Columns(i).ColumnName, dt_CostItems.Columns(i).DataType)
                    Next
                    For i = 0 To dt_CostItems.Rows.Count - 1
                        Dim Row As DataRow = dt_CostItems_Group.NewRow
                        ' The name is inverted: True means no row for this IngredientID exists
                        ' yet, so a new one must be added.
                        Dim Found As Boolean = True
                        For x = 0 To dt_CostItems_Group.Rows.Count - 1
                            If dt_CostItems_Group.Rows(x)("IngredientID") = dt_CostItems.Rows(i)("IngredientID") Then
                                ' Computes a quantity-weighted average price, for example 100 × 2
                                ' plus 130 × 1, divided by 3, gives 110. It must run before the
                                ' quantity update on the next line, because it needs the old
                                ' quantity.
                                dt_CostItems_Group.Rows(x)("Price") = ((dt_CostItems_Group.Rows(x)("Price") * dt_CostItems_Group.Rows(x)("Quantity")) + (dt_CostItems.Rows(i)("Price") * dt_CostItems.Rows(i)("Quantity"))) / (dt_CostItems_Group.Rows(x)("Quantity") + dt_CostItems.Rows(i)("Quantity"))
                                dt_CostItems_Group.Rows(x)("Quantity") = dt_CostItems_Group.Rows(x)("Quantity") + dt_CostItems.Rows(i)("Quantity")
                                ' TPrice grows by Price × Quantity rather than the stored TPrice,
                                ' so the grouped totals come from recomputed amounts.
                                dt_CostItems_Group.Rows(x)("TPrice") = dt_CostItems_Group.Rows(x)("TPrice") + dt_CostItems.Rows(i)("Price") * dt_CostItems.Rows(i)("Quantity")
                                Total += dt_CostItems.Rows(i)("Price") * dt_CostItems.Rows(i)("Quantity")
                                Found = False
                                Exit For
                            End If
                        Next
                        ' A new grouped row copies only these five columns. Any other columns from
                        ' the query stay null.
                        If Found Then
                            Row("Topic") = dt_CostItems.Rows(i)("Topic")
                            Row("IngredientID") = dt_CostItems.Rows(i)("IngredientID")
                            Row("Price") = dt_CostItems.Rows(i)("Price")
                            Row("Quantity") = dt_CostItems.Rows(i)("Quantity")
                            Row("TPrice") = dt_CostItems.Rows(i)("Price") * dt_CostItems.Rows(i)("Quantity")
                            Total += Row("TPrice")
                            dt_CostItems_Group.Rows.Add(Row)

                        End If
                    Next
                    r = dt_CostItems_Group.NewRow
                    r("Topic") = "جمع"
                    r("TPrice") = Total
                    dt_CostItems_Group.Rows.Add(r)
                    DGVCost.DataSource = dt_CostItems_Group

                Else
                    ' Ungrouped rows keep their own identity, so the SN column is shown again.
                    ' Totals here use the stored TPrice values.
                    DGVCost.Columns(SNCol.Name).Visible = True
                    For i = 0 To dt_CostItems.Rows.Count - 1
                        Total += dt_CostItems.Rows(i)("TPrice")
                    Next
                    Dim NewRow As DataRow = dt_CostItems.NewRow()
                    NewRow("Topic") = "جمع"
                    NewRow("TPrice") = Total
                    dt_CostItems.Rows.Add(NewRow)
                    DGVCost.DataSource = dt_CostItems
                End If

                Lb_Total.Text = "هزینه کل: " & Total.ToString("N0")
            Catch ex As Exception
                ShowException(ex, True)
            End Try


        Else
            ' Returns to the default view only when both ordering options are off.
            If CB_BaseIntegration.Checked = False AndAlso CB_BaseBaseIntegration.Checked = False Then
                OpenInit()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Writes the visible grid columns as tab-separated UTF-16 text under an .xls name, which Excel
    ''' opens as a sheet. The total row is included.
    ''' </summary>
    Private Sub Butt_ExcelExport_Click(sender As Object, e As EventArgs) Handles Butt_ExcelExport.Click
        Dim stOutput As String = ""
        Dim sHeaders As String
        Try
            Dim dgv As DataGridView = DGVCost
            Dim DialogSave As New SaveFileDialog
            DialogSave.Filter = "Excel (*.xls)|*.xls"
            If DialogSave.ShowDialog = DialogResult.OK Then
                Dim writer As New System.IO.StreamWriter(DialogSave.FileName, False, System.Text.Encoding.Unicode)

                For i As Integer = 0 To dgv.Columns.Count - 1
                    If dgv.Columns(i).Visible = True Then
                        sHeaders = dgv.Columns(i).HeaderText
                        If Not i = dgv.Columns.Count - 1 Then
                            stOutput = stOutput & sHeaders & ChrW(9)
                        Else
                            stOutput += sHeaders
                        End If
                    End If
                Next
                writer.WriteLine(stOutput)
                stOutput = ""

                For i As Integer = 0 To dgv.Rows.Count - 1
                    For j As Integer = 0 To dgv.Columns.Count - 1
                        If dgv.Columns(j).Visible = True Then
                            ' DBNull cells become empty fields. Other values have line breaks
                            ' removed and tabs replaced with spaces, so one cell cannot break the
                            ' row or column layout.
                            If Not (TypeOf (dgv.Item(j, i).Value) Is System.DBNull) Then
                                sHeaders = ""
                                Try
                                    If Not dgv.Item(j, i).FormattedValue Is DBNull.Value Then
                                        If Not dgv.Item(j, i).FormattedValue.ToString = "" Then
                                            sHeaders = dgv.Item(j, i).FormattedValue.ToString.Replace(vbCrLf, "").Replace(vbTab, " ").Replace(ChrW(9), " ")
                                        End If
                                    End If
                                Catch ex As Exception
                                    ShowException(ex, True)
                                End Try

                            Else
                                sHeaders = ""
                            End If
                            If Not j = dgv.Columns.Count - 1 Then
                                stOutput = stOutput & sHeaders & ChrW(9)
                            Else
                                stOutput += sHeaders
                            End If
                        End If
                    Next
                    writer.WriteLine(stOutput)
                    stOutput = ""
                Next
                writer.Close()
                Dim result = MsgBox("باز کردن فایل خروجی", MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "خروجی اکسل")
                Process.Start(DialogSave.FileName)
            End If
        Catch ex As Exception
            ' Swaps this specific error for a Persian message that asks the user to close Excel
            ' first.
            If ex.Message.Contains("Process is not running") Then
                ex = New Exception("برنامه اکسل در حال اجرا است ابتدا این برنامه را ببندید")
            End If
            ShowException(ex, False)
            Dim result = MsgBox("خطا: " & ex.ToString, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading + MsgBoxStyle.Critical, "خروجی اکسل")
        Finally
            FileClose(1)
        End Try
    End Sub

    ''' <summary>
    ''' Re-runs the checked ordering handler with that checkbox as sender, so the grid is rebuilt
    ''' with or without grouping. With neither box checked, nothing changes.
    ''' </summary>
    Private Sub CB_Group_CheckedChanged(sender As Object, e As EventArgs) Handles CB_Group.CheckedChanged
        If CB_BaseIntegration.Checked Then
            CB_BaseIntegration_CheckedChanged(CB_BaseIntegration, Nothing)
        ElseIf CB_BaseBaseIntegration.Checked Then
            CB_BaseIntegration_CheckedChanged(CB_BaseBaseIntegration, Nothing)
        End If
    End Sub
    Private Sub But_Print_Click(sender As Object, e As EventArgs) Handles But_Print.Click
        ' Builds the print header from the SC settings and this form's fields, then prints the
        ' grid as it is currently bound, including the total row.
        Dim Print As New PrintDGVCopy(".", ".", "4")
        Print.Logo = SC.Logo
        Print.Facture_Ima = SC.Facture_Ima
        Print.Facture_Ima_Off = SC.Facture_Ima_Off
        Print.PrintTitle = SC.CompanyName
        ' The customer name is appended only when it is not Nothing and has some character other
        ' than spaces.
        Print.PrintTextCenter = "لیست هزینه های" & If(Not _CustomerName Is Nothing AndAlso Not _CustomerName.Replace(" ", "") = "", " " & _CustomerName, "")
        Print.PrintTextLeft = "تاریخ: " & RecieveDate.ToString("1000/00/00")
        Print.PrintTextLeft += vbCrLf & "شماره فاکتور: " & _FactureNumber
        Print.FastPrint = False
        ' Counts hidden columns as well, for example the price columns hidden for users without
        ' permission.
        Print.ColumnCount = DGVCost.Columns.Count
        Print.TitleRowCount = 1
        Print.PrintTheDataGridView(DGVCost, Nothing)
    End Sub
End Class
End Namespace
