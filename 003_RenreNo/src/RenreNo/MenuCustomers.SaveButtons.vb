' Validates and saves the rows of five grids on the customer menu, one grid per save button, all
' handled by one method that picks its branch by comparing the sender's Name with each button's
' Name. Each branch walks its grid and stops at the first row that fails a check, with a
' right-to-left warning box, so nothing is saved until every checked row passes. In the courier,
' customer and neighbourhood branches the failing row is also selected and scrolled into view.
' Passing tables go to MyAdapter.Save with LastCommand or LastCommandPartner, and on success the
' grid is reloaded, through GetData or a search handler. Customer courier costs and neighbourhood
' costs are multiplied by TomToman just before the save and divided back afterwards on both
' success and failure, so the grid keeps showing the values as typed.
Imports RenreNo.Dal


Namespace RenreNo
Partial Public Class MenuCustomers
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The branch is chosen by comparing Name strings in ElseIf order, so if two buttons shared a
    ''' name only the first matching branch would run.
    ''' </summary>
    Private Sub ButtonClicks(sender As Button, e As EventArgs) Handles SaveCurier.Click, SaveCustomer.Click, SaveCompanyCustomer.Click, SaveCompanyPartner.Click, SaveNeighbourhood.Click
        If sender.Name = SaveCurier.Name Then


            ' Every courier row is checked, edited or not. The new-row placeholder is skipped
            ' because it holds no entered data.
            For Each row As DataGridViewRow In DGVCourier.Rows
                If row.IsNewRow Then Continue For

                ' Each blank check counts DBNull, or a value that is empty once spaces are
                ' removed, as missing, so a cell holding only "   " is missing.
                If row.Cells(CommissonCourierCol.Name).Value Is DBNull.Value OrElse row.Cells(CommissonCourierCol.Name).Value.ToString().Replace(" ", "") = "" Then
                    Dim aa = MsgBox(BarcodeNotEnter, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    ' On failure the selection is cleared and only the failing row is selected and
                    ' scrolled to the top of the view. The whole handler then exits, so no row is
                    ' saved.
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End If

                If row.Cells(PhoneColCurier.Name).Value Is DBNull.Value OrElse row.Cells(PhoneColCurier.Name).Value.ToString().Replace(" ", "") = "" Then
                    Dim aa = MsgBox("شماره تلفن برای نماینده " & row.Cells(FullNameCol1.Name).Value & " وارد نشده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                ElseIf row.Cells(PhoneColCurier.Name).Value.ToString().Length < 7 Then
                    Dim aa = MsgBox("شماره تلفن برای نماینده " & row.Cells(FullNameCol1.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End If

                If row.Cells(MobileColCourier.Name).Value Is DBNull.Value OrElse row.Cells(MobileColCourier.Name).Value.ToString().Replace(" ", "") = "" Then
                    MsgBox("شماره موبایل برای نماینده " & row.Cells(FullNameCol1.Name).Value & " وارد نشده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                ElseIf row.Cells(MobileColCourier.Name).Value.ToString().Length < 11 Then
                    MsgBox("شماره موبایل برای نماینده " & row.Cells(FullNameCol1.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End If


                ' This identity field and the one in the next check are only tested for presence,
                ' not for length or digits.
                If row.Cells(IDCardColCurier.Name).Value Is DBNull.Value OrElse row.Cells(IDCardColCurier.Name).Value.ToString().Replace(" ", "") = "" Then
                    MsgBox("شماره شناسنامه برای نماینده " & row.Cells(FullNameCol1.Name).Value & " وارد نشده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End If


                If row.Cells(IDCartColCurier.Name).Value Is DBNull.Value OrElse row.Cells(IDCartColCurier.Name).Value.ToString().Replace(" ", "") = "" Then
                    MsgBox("شماره کارت ملی برای نماینده " & row.Cells(FullNameCol1.Name).Value & " وارد نشده است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End If

                Try
                    ' Convert.ToInt64 throws for text that is not an integer, including text with
                    ' inner spaces, and CULng throws for a negative result, so "12a" and "-5" both
                    ' land in the Catch. The parsed value is discarded, because only the exception
                    ' matters.
                    Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(PhoneColCurier.Name).Value))
                Catch ex As Exception
                    MsgBox("شماره تلفن برای نماینده " & row.Cells(FullNameCol1.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End Try
                Try
                    ' Same conversion for the mobile value. Leading zeros are accepted, since
                    ' 09123456789 converts to 9123456789.
                    Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(MobileColCourier.Name).Value))
                Catch ex As Exception
                    MsgBox("شماره کارت برای نماینده " & row.Cells(FullNameCol1.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                    DGVCourier.ClearSelection()
                    DGVCourier.Rows(row.Index).Selected = True
                    DGVCourier.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End Try

            Next

            ' The whole DataTable bound to the grid is handed to Save. LastCommand is used both
            ' here and for the reload, so it must hold the courier grid's command when this branch
            ' runs.
            If MyAdapter.Save(CType(DGVCourier.DataSource, DataTable), LastCommand, False, Nothing) Then

                MsgBox(SucOperation, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفقیت آمیز")
                ' Rebinding to the reloaded table makes the grid show what the database holds
                ' after the save.
                Dim dt As DataTable = CType(MyAdapter.GetData(LastCommand, True, True, True, 30UI, False, True), DataTable)
                DGVCourier.DataSource = dt

            Else

                ' On failure the grid keeps its edited table, so the user can correct it and save
                ' again.
                MsgBox(FailOperation, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

            End If

        ElseIf sender.Name = SaveCustomer.Name Then

            For Each row As DataGridViewRow In DGVCustomer.Rows
                ' Only rows flagged by ChangedCol are validated. Or evaluates both sides, so the
                ' flag cell is read even for the new row. Unflagged rows skip validation but still
                ' belong to the DataTable passed to Save.
                If row.IsNewRow Or Not row.Cells(ChangedCol.Name).Value Then Continue For

                ' A missing full name stops the save and highlights the row.
                If row.Cells(FullNameCol.Name).Value Is DBNull.Value OrElse row.Cells(FullNameCol.Name).Value.ToString().Replace(" ", "") = "" Then
                    Dim aa = MsgBox(BarcodeNotEnter, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    DGVCustomer.ClearSelection()
                    DGVCustomer.Rows(row.Index).Selected = True
                    DGVCustomer.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub

                ElseIf (row.Cells(PhoneCol.Name).Value Is DBNull.Value OrElse row.Cells(PhoneCol.Name).Value.ToString().Replace(" ", "") = "") And (row.Cells(MobileCol.Name).Value Is DBNull.Value OrElse row.Cells(MobileCol.Name).Value.ToString().Replace(" ", "") = "") Then

                ElseIf (row.Cells(MobileCol.Name).Value Is Nothing OrElse row.Cells(MobileCol.Name).Value.ToString().Replace(" ", "") = "") And Not row.Cells(PhoneCol.Name).Value Is DBNull.Value AndAlso row.Cells(PhoneCol.Name).Value.ToString().Length < 7 Then

                ElseIf (row.Cells(PhoneCol.Name).Value Is Nothing OrElse row.Cells(PhoneCol.Name).Value.ToString().Replace(" ", "") = "") And Not row.Cells(MobileCol.Name).Value Is DBNull.Value AndAlso row.Cells(MobileCol.Name).Value.ToString().Length < 9 Then

                ElseIf row.Cells(AddressColCustomer.Name).Value Is DBNull.Value OrElse row.Cells(AddressColCustomer.Name).Value.ToString().Replace(" ", "") = "" Then

                End If


                ' The phone value is tried first. When it won't convert, the row still passes if
                ' the mobile value converts, and the warning appears only when both conversions
                ' fail.
                If Not row.Cells(PhoneCol.Name).Value Is DBNull.Value AndAlso row.Cells(PhoneCol.Name).Value.ToString().Replace(" ", "") <> "" Then
                    Try
                        Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(PhoneCol.Name).Value))
                    Catch ex As Exception
                        Try

                            Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(MobileCol.Name).Value))

                        Catch ex2 As Exception

                            MsgBox("شماره تلفن برای نماینده " & row.Cells(FullNameCol.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                            DGVCustomer.ClearSelection()
                            DGVCustomer.Rows(row.Index).Selected = True
                            DGVCustomer.FirstDisplayedScrollingRowIndex = row.Index
                            Exit Sub
                        End Try

                    End Try
                End If


                ' A present mobile value is checked on its own as well, so a bad mobile stops the
                ' save even when the phone value converted.
                If Not row.Cells(MobileCol.Name).Value Is DBNull.Value AndAlso row.Cells(MobileCol.Name).Value.ToString().Replace(" ", "") <> "" Then
                    Try
                        Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(MobileCol.Name).Value))
                    Catch ex As Exception
                        Try

                            Dim ParsedNumber As ULong = CULng(Convert.ToInt64(row.Cells(MobileCol.Name).Value))

                        Catch ex2 As Exception

                            Dim a = MsgBox("شماره موبایل برای مشتری" & row.Cells(MobileCol.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                            DGVCustomer.ClearSelection()
                            DGVCustomer.Rows(row.Index).Selected = True
                            DGVCustomer.FirstDisplayedScrollingRowIndex = row.Index
                            Exit Sub
                        End Try

                    End Try
                End If



            Next

            ' Scaling runs only after every flagged row has passed, so an early Exit Sub leaves
            ' the typed costs untouched. Every non-new row is scaled, flagged or not, and blank
            ' costs are set to DBNull rather than kept as blank text.
            If DGVCustomer.RowCount > 0 Then

                For i As Integer = 0 To DGVCustomer.RowCount - 1 Step 1

                    If DGVCustomer.Rows(i).IsNewRow = True Then Continue For

                    If DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value Is DBNull.Value Or DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value.ToString().Replace(" ", "") = "" Then
                        DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value = DBNull.Value
                        Continue For
                    End If

                    ' For example, a typed 25 goes to Save as 25 × TomToman.
                    DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value *= TomToman

                Next

            End If

            ' Save receives the table with the scaled costs, so the database keeps the multiplied
            ' values.
            If MyAdapter.Save(CType(DGVCustomer.DataSource, DataTable), LastCommand, False, Nothing) Then

                Dim dt As DataTable = CType(MyAdapter.GetData(LastCommand, True, True, True, 30UI, False, True), DataTable)

                ' ChangedCustomer is reset only after a successful save, so a failed save leaves
                ' it set.
                ChangedCustomer = False

                DGVCustomer.DataSource = dt

                ' The reloaded costs are divided back by TomToman, so the grid shows them in the
                ' unit they were typed in and the next save scales them only once.
                If DGVCustomer.RowCount > 0 Then

                    For i As Integer = 0 To DGVCustomer.RowCount - 1 Step 1

                        If Not DGVCustomer.Rows(i).IsNewRow AndAlso DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value IsNot DBNull.Value Then
                            DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value /= TomToman
                        End If
                    Next
                End If

                ' The success message comes after the costs are divided back, so the grid already
                ' shows typed-unit values when it appears.
                Dim a = MsgBox(SucOperation, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفقیت آمیز")

            Else
                ' The costs scaled before the save are divided back, so the grid keeps the values
                ' as entered for another attempt.
                For i As Integer = 0 To DGVCustomer.RowCount - 1 Step 1
                    ' Cells set to DBNull before the save are skipped here and stay DBNull instead
                    ' of returning to blank text.
                    If Not DGVCustomer.Rows(i).IsNewRow AndAlso DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value IsNot DBNull.Value Then
                        DGVCustomer.Rows(i).Cells(CourierCostColCustomer.Name).Value /= TomToman
                    End If
                Next

                Dim a = MsgBox(FailOperation, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

            End If

            ' The customer search box is cleared after both outcomes.
            SearchCustomerTxt.Text = ""


        ElseIf sender.Name = SaveCompanyCustomer.Name Then

            For Each row As DataGridViewRow In DGVCompanyCustomer.Rows

                ' Only a DBNull name stops the save here, and no row is selected, unlike the
                ' courier and customer branches.
                If Not row.IsNewRow AndAlso row.Cells(CompanyCustomerName.Name).Value Is DBNull.Value Then

                    MsgBox(Topic, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    Exit Sub

                End If

            Next

            ' The company customer table is saved with the same LastCommand field the courier and
            ' customer branches use.
            If MyAdapter.Save(CType(DGVCompanyCustomer.DataSource, DataTable), LastCommand, False, Nothing) Then

                ' The grid is reloaded by calling the search button's handler directly, with
                ' Nothing as its event arguments, instead of through GetData.
                SearchCompanyCustomerButt_Click(SearchCompanyCustomerButt, Nothing)


                Dim a = MsgBox(SucOperation, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفقیت آمیز")


            Else
                Dim a = MsgBox(FailOperation, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

            End If

            ' The company search box is cleared after both outcomes, and after the reload on
            ' success.
            SearchCompanyTxt.Text = ""

        ElseIf sender.Name = SaveCompanyPartner.Name Then

            For Each row As DataGridViewRow In DGVCompanyPartner.Rows

                ' Name is checked before percent, so a row missing both reports the name first.
                ' Neither check selects the row.
                If Not row.IsNewRow AndAlso row.Cells(CompanyPartnerName.Name).Value Is DBNull.Value Then

                    MsgBox(Topic, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    Exit Sub

                ElseIf Not row.IsNewRow AndAlso row.Cells(CompanyPartnerPercent.Name).Value Is DBNull.Value Then

                    MsgBox("درصد وام دهی را وارد کنید!", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    Exit Sub

                End If

            Next

            ' This branch uses LastCommandPartner for both the save and the reload, not the
            ' LastCommand shared by the other branches.
            If MyAdapter.Save(CType(DGVCompanyPartner.DataSource, DataTable), LastCommandPartner, False, Nothing) Then

                Dim dt As DataTable = CType(MyAdapter.GetData(LastCommandPartner, True, True, True, 30UI, False, True), DataTable)

                DGVCompanyPartner.DataSource = dt

                ' FillTotalDe runs only on success, after the grid is rebound to the reloaded
                ' table.
                MyAdapter.FillTotalDe(True, True)


                MsgBox(SucOperation, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفقیت آمیز")


            Else
                Dim a = MsgBox(FailOperation, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

            End If

        ElseIf sender.Name = SaveNeighbourhood.Name Then

            ' A delivery type must be selected before any row is checked, even when the combo box
            ' is hidden, because the reload query filters on it.
            If CBDeliveryType.SelectedValue Is Nothing OrElse CBDeliveryType.SelectedValue Is DBNull.Value Then
                MsgBox("نوع ارسال را وارد کنید!", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                Exit Sub
            End If

            For Each row As DataGridViewRow In DGVNeighbourhood.Rows

                If Not row.IsNewRow AndAlso row.Cells(TopicCol5.Name).Value Is DBNull.Value Then

                    MsgBox(Topic, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    Exit Sub

                ElseIf Not row.IsNewRow AndAlso row.Cells(CostCol5.Name).Value Is DBNull.Value Then

                    MsgBox("هزینه ارسال را وارد کنید!", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")
                    Exit Sub

                End If

                ' Rows without a delivery type take the selected one, but only while the combo box
                ' is visible. The write happens during validation, so it stays even if a later row
                ' fails.
                If CBDeliveryType.Visible AndAlso Not row.IsNewRow AndAlso row.Cells(DeliveryTypeIDCol.Name).Value Is DBNull.Value Then
                    row.Cells(DeliveryTypeIDCol.Name).Value = CBDeliveryType.SelectedValue

                End If

                Try
                    ' The cost must convert to a non-negative Int64, as in the courier branch. A
                    ' failing row is selected and the save stops.
                    Dim a As ULong = CULng(Convert.ToInt64(row.Cells(CostCol5.Name).Value))

                Catch ex As Exception

                    MsgBox("هزینه برای محله " & row.Cells(TopicCol5.Name).Value & " اشتباه است", MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

                    DGVNeighbourhood.ClearSelection()
                    DGVNeighbourhood.Rows(row.Index).Selected = True
                    DGVNeighbourhood.FirstDisplayedScrollingRowIndex = row.Index
                    Exit Sub
                End Try
            Next

            If DGVNeighbourhood.RowCount > 0 Then

                For i As Integer = 0 To DGVNeighbourhood.RowCount - 1 Step 1

                    ' Every row that reached this point has a topic and a cost, so all non-new
                    ' rows are scaled. For example, a typed 40 is saved as 40 × TomToman.
                    If Not DGVNeighbourhood.Rows(i).IsNewRow AndAlso DGVNeighbourhood.Rows(i).Cells(TopicCol5.Name).Value IsNot DBNull.Value AndAlso Not DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value Is DBNull.Value Then
                        DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value *= TomToman

                    End If
                Next
            End If


            ' Like the other branches, the save uses LastCommand, so it must hold the
            ' neighbourhood grid's command at this point.
            If MyAdapter.Save(CType(DGVNeighbourhood.DataSource, DataTable), LastCommand, False, Nothing) Then

                ' The reload selects only the neighbourhoods of the chosen delivery type by
                ' putting SelectedValue into the SQL text. Rows of other types saved in the same
                ' table are therefore not shown afterwards.
                Dim dt As DataTable = CType(MyAdapter.GetData("SELECT *
FROM  Neighbourhood
WHERE        DeliveryTypeID = " & CBDeliveryType.SelectedValue, True, True, True, 30UI, False, True), DataTable)
                DGVNeighbourhood.DataSource = dt
                If DGVNeighbourhood.RowCount > 0 Then

                    For i As Integer = 0 To DGVNeighbourhood.RowCount - 1 Step 1

                        If Not DGVNeighbourhood.Rows(i).IsNewRow AndAlso DGVNeighbourhood.Rows(i).Cells(TopicCol5.Name).Value IsNot DBNull.Value AndAlso Not DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value Is DBNull.Value Then
                            ' The reloaded costs are divided back, so the grid shows them as typed
                            ' and the next save scales them only once.
                            DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value /= TomToman

                        End If
                    Next
                End If

                ' FillNeighbourhoodDe runs only on success, after the grid is rebound and its
                ' costs divided back.
                MyAdapter.FillNeighbourhoodDe(True, True)
                Dim a = MsgBox(SucOperation, MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "موفقیت آمیز")



            Else
                ' The costs scaled before the save are divided back, so the grid keeps the values
                ' as entered for another attempt.
                If DGVNeighbourhood.RowCount > 0 Then

                    For i As Integer = 0 To DGVNeighbourhood.RowCount - 1 Step 1

                        If Not DGVNeighbourhood.Rows(i).IsNewRow AndAlso DGVNeighbourhood.Rows(i).Cells(TopicCol5.Name).Value IsNot DBNull.Value AndAlso Not DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value Is DBNull.Value Then
                            DGVNeighbourhood.Rows(i).Cells(CostCol5.Name).Value /= TomToman
                        End If
                    Next
                End If
                ' The failure message appears after the costs are restored, so the grid already
                ' shows the values as entered.
                Dim a = MsgBox(FailOperation, MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, "تنبیه")

            End If

        End If

    End Sub

End Class
End Namespace
