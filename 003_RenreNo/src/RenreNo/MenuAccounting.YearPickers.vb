' Drives the year and month pickers of the accounting form and two inventory actions. Picking a
' year in any of seven year combos refills its paired month combo with that year's fiscal months,
' read from DatesDt, and preselects one. Months that fall in the previous calendar year are stored
' as negative Doubles and the rest as two-digit strings. The cost-search button and the document
' picker decode this by subtracting one from the year for a negative month and taking its absolute
' value. The inventory back button steps the grids back one level and reruns the inventory search.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Menu
Imports LanviRa
Imports LanviRa.SearchObject
Imports System.ServiceModel
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports RenreNo.ReportClass
Imports OnBarcode.Barcode


Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Per-year fiscal settings: COL_DateValue holds a year and COL_Month the month that year's
    ''' fiscal period starts in. It must be loaded before any year combo raises
    ''' SelectedIndexChanged, because the handler reads it without a null check.
    ''' </summary>
    Dim DatesDt As DataTable

    ''' <summary>
    ''' One handler serves every year combo. sender.Name decides which month combo is rebuilt, so
    ''' each block below acts only for its own year/month pair.
    ''' </summary>
    Private Sub SelectCodeDateOtherComboboxData(ByVal sender As ComboBox, ByVal e As EventArgs) Handles YEARCOMBOF.SelectedIndexChanged _
, YEARCOMBOS.SelectedIndexChanged, CB_Final_Year_Cheque.SelectedIndexChanged, CB_Initial_Year_Cheque.SelectedIndexChanged, CB_Year_Inventory.SelectedIndexChanged, CB_Final_Year_Doc.SelectedIndexChanged, CB_Year_Inventory_I.SelectedIndexChanged
        If sender.Name = CB_Final_Year_Doc.Name Then
            ' SelectedDate is read as yyyymmdd, so dividing by 10000 gives its year. The
            ' add-documents button shows only when the chosen final year matches that year.
            If CB_Final_Year_Doc.SelectedItem = Math.Floor(SelectedDate / 10000) Then
                AddDocsButt_Doc.Visible = True
            Else
                AddDocsButt_Doc.Visible = False
            End If
        End If
        Dim StartMont = 1
        Dim EndMont As Integer = 12
        ' ThisYear and NextYear are yyyymm bounds of the fiscal year and default to calendar
        ' months 1 and 12, so 1402 gives 140201 and 140212. The combo text must convert to a
        ' number.
        Dim ThisYear As Integer = CDbl(sender.Text) * 100 + StartMont
        Dim NextYear As Integer = CDbl(sender.Text) * 100 + EndMont
        If DatesDt.Rows.Count > 0 Then
            Dim dr As DataTable
            If DatesDt.Select("COL_DateValue = " & ThisYear \ 100).Length > 0 Then
                dr = DatesDt.Select("COL_DateValue = " & ThisYear \ 100).CopyToDataTable()
                If dr.Rows.Count > 0 Then
                    CB_FiscalYear.SelectedValue = dr.Rows(0)("COL_Month")
                    StartMont = dr.Rows(0)("COL_Month")
                    ' A start month after 1 moves the fiscal start into the previous calendar
                    ' year. For example, year 1402 with COL_Month 4 gives ThisYear 140104.
                    If StartMont > 1 Then
                        ThisYear = ((sender.Text - 1) * 100 + StartMont)
                    End If
                End If
            End If
            ' The end month is the month before the start month of the row for ThisYear's year
            ' plus one. With start 4, this reads the 1402 row again and gives (4+11) Mod 12 = 3,
            ' so NextYear is 140203. A start month of 1 yields 0, which is mapped to 12.
            If DatesDt.Select("COL_DateValue = " & ThisYear \ 100 + 1).Length > 0 Then
                dr = DatesDt.Select("COL_DateValue = " & ThisYear \ 100 + 1).CopyToDataTable()
                If dr.Rows.Count > 0 Then
                    EndMont = (dr.Rows(0)("COL_Month") + 11) Mod 12
                    If EndMont = 0 Then EndMont = 12
                    NextYear = (CDbl(sender.Text) * 100 + EndMont)
                End If
            End If
        End If
        If sender.Name = CB_Final_Year_Doc.Name Then
            CB_Final_Month_Doc.Items.Clear()
        End If
        If sender.Name = CB_Final_Year_Cheque.Name Then
            CB_Final_Month_Cheque.Items.Clear()
        End If
        If sender.Name = CB_Initial_Year_Cheque.Name Then CB_Initial_Month_Cheque.Items.Clear()
        If sender.Name = CB_Year_Inventory_I.Name Then
            CB_Month_Inventory_I.Items.Clear()
        End If
        If sender.Name = CB_Year_Inventory.Name Then
            CB_Month_Inventory.Items.Clear()
        End If
        If sender.Name = YEARCOMBOS.Name Then
            MONTHCOMBOS.Items.Clear()
        End If
        If sender.Name = YEARCOMBOF.Name Then
            MONTHCOMBOF.Items.Clear()
        End If
        ' Months StartMont..12 of the previous calendar year are added first, as negative Doubles,
        ' so they come before the current year's months. With start 4 the list becomes -4..-12,
        ' then 01..03.
        If StartMont > 1 Then
            For i As Integer = StartMont To 12
                If sender.Name = CB_Final_Year_Doc.Name Then
                    CB_Final_Month_Doc.Items.Add(-CDbl(i.ToString("00")))
                End If
                If sender.Name = CB_Final_Year_Cheque.Name Then
                    CB_Final_Month_Cheque.Items.Add(-CDbl(i.ToString("00")))
                End If
                If sender.Name = CB_Initial_Year_Cheque.Name Then CB_Initial_Month_Cheque.Items.Add(-CDbl(i.ToString("00")))
                If sender.Name = CB_Year_Inventory_I.Name Then
                    CB_Month_Inventory_I.Items.Add(-CDbl(i.ToString("00")))
                End If
                If sender.Name = CB_Year_Inventory.Name Then
                    CB_Month_Inventory.Items.Add(-CDbl(i.ToString("00")))
                End If
                If sender.Name = YEARCOMBOS.Name Then
                    MONTHCOMBOS.Items.Add(-CDbl(i.ToString("00")))
                End If
                If sender.Name = YEARCOMBOF.Name Then
                    MONTHCOMBOF.Items.Add(-CDbl(i.ToString("00")))
                End If


            Next
        End If

        ' Months 1..EndMont of the selected calendar year are added as zero-padded strings.
        For i As Integer = 1 To EndMont
            If sender.Name = CB_Final_Year_Doc.Name Then
                CB_Final_Month_Doc.Items.Add(i.ToString("00"))
            End If
            If sender.Name = CB_Final_Year_Cheque.Name Then
                CB_Final_Month_Cheque.Items.Add(i.ToString("00"))
            End If
            If sender.Name = CB_Initial_Year_Cheque.Name Then CB_Initial_Month_Cheque.Items.Add(i.ToString("00"))
            If sender.Name = CB_Year_Inventory_I.Name Then
                CB_Month_Inventory_I.Items.Add(i.ToString("00"))
            End If
            If sender.Name = CB_Year_Inventory.Name Then
                CB_Month_Inventory.Items.Add(i.ToString("00"))
            End If
            If sender.Name = YEARCOMBOS.Name Then
                MONTHCOMBOS.Items.Add(i.ToString("00"))
            End If
            If sender.Name = YEARCOMBOF.Name Then
                MONTHCOMBOF.Items.Add(i.ToString("00"))
            End If
        Next

        If sender.Name = CB_Final_Year_Doc.Name Then
            CB_Final_Month_Doc.SelectedItem =
                CB_Final_Month_Doc.Items(CB_Final_Month_Doc.Items.Count - 1)
            ' Decodes the selection into yyyymm, so year 1402 with month -11 gives 140111. If that
            ' is later than today's month, the current month string is selected instead.
            Dim SelectedYearMonth As Integer = (CB_Final_Year_Doc.SelectedItem + If(CB_Final_Month_Doc.SelectedItem < 0, -1, 0)) * 100 +
                     Abs(CInt(CB_Final_Month_Doc.SelectedItem))
            If SelectedYearMonth > CurrentDate \ 100 Then
                CB_Final_Month_Doc.SelectedItem = ((CurrentDate \ 100) Mod 100).ToString("00")
            End If
        End If
        If sender.Name = CB_Final_Year_Cheque.Name Then CB_Final_Month_Cheque.SelectedItem =
            CB_Final_Month_Cheque.Items(CB_Final_Month_Cheque.Items.Count - 1)
        If sender.Name = CB_Initial_Year_Cheque.Name Then CB_Initial_Month_Cheque.SelectedItem =
            CB_Initial_Month_Cheque.Items(CB_Initial_Month_Cheque.Items.Count - 1)
        ' The initial inventory picker starts at the first fiscal month; the other pickers start
        ' at the last one.
        If sender.Name = CB_Year_Inventory_I.Name Then CB_Month_Inventory_I.SelectedItem = CB_Month_Inventory_I.Items(0)
        If sender.Name = CB_Year_Inventory.Name Then
            CB_Month_Inventory.SelectedItem = CB_Month_Inventory.Items(CB_Month_Inventory.Items.Count - 1)
        End If
        If sender.Name = YEARCOMBOS.Name Then
            ' When today (yyyymmdd) falls inside the fiscal range, the current month is
            ' preselected. It is chosen as a negative Double when today's year is before the
            ' chosen year, so it equals the stored item; for example, 14010815 with 1402 selected
            ' picks -8. Otherwise the last month is selected.
            If CurrentDate > ThisYear * 100 AndAlso CurrentDate < NextYear * 100 + 32 Then
                MONTHCOMBOS.SelectedItem = If(CurrentDate \ 10000 < CDbl(sender.Text), CObj(-CDbl((CurrentDate \ 100) Mod 100)), ((CurrentDate \ 100) Mod 100).ToString("00"))
            Else
                MONTHCOMBOS.SelectedItem = MONTHCOMBOS.Items(MONTHCOMBOS.Items.Count - 1)
            End If
        End If
        If sender.Name = YEARCOMBOF.Name Then
            If CurrentDate > ThisYear * 100 AndAlso CurrentDate < NextYear * 100 + 32 Then
                MONTHCOMBOF.SelectedItem = If(CurrentDate \ 10000 < CDbl(sender.Text), CObj(-CDbl((CurrentDate \ 100) Mod 100)), ((CurrentDate \ 100) Mod 100).ToString("00"))
            Else
                MONTHCOMBOF.SelectedItem = MONTHCOMBOF.Items(MONTHCOMBOF.Items.Count - 1)
            End If
        End If
        If sender.Name = CB_Final_Year_Doc.Name Then CB_Final_Month_Doc.Text = ""
    End Sub

    Private Sub Report_Load(sender As Object, e As EventArgs)
    End Sub

    Private Sub Butt_SearchGasfar(sender As Object, e As EventArgs) Handles Butt_SearchCost.Click
        ' Builds a yyyymmdd start date from the initial pickers and decodes a negative month, so
        ' 1402, -12 and day 5 give 14011205. The day text is added numerically.
        Dim FromDate As Integer = (CB_Year_Inventory_I.SelectedItem + If(CB_Month_Inventory_I.SelectedItem < 0, -1, 0)) *
          10000 +
          Abs(CInt(CB_Month_Inventory_I.SelectedItem)) * 100 +
          CB_Day_Inventory_I.Text
        ' The end date is built the same way from the final inventory pickers.
        Dim ToDate As Integer = ((CB_Year_Inventory.SelectedItem + If(CB_Month_Inventory.SelectedItem < 0, -1, 0)) *
                          10000 +
                          Abs(CInt(CB_Month_Inventory.SelectedItem)) * 100 + CB_Day_Inventory.Text)
        ' A range that ends before it starts is rejected with an error message, and nothing is
        ' recorded.
        If FromDate > ToDate Then
            MsgBox("تاریخ موثر شروع بندهای مالیاتی باید قبل از تاریخ فاکتور باشد", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "خطا!")
            Exit Sub
        Else
            Dim IDFirst = 0
            Dim IDEnd = 2400
            ' Which message appears, success or failure, depends only on the Boolean returned by
            ' HasAccountHesabdariControl(0).
            If HasAccountHesabdariControl(0) Then
                MsgBox("بندهای مذکور ثبت شدند", MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اطلاع!")
            Else
                MsgBox("در ثبت با خطا مواجه شدیم! لطفا دوباره تلاش کنید.", MsgBoxStyle.Critical Or MsgBoxStyle.Question Or
                   MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, "اخطار!")
            End If

        End If
    End Sub

    Private Sub Button_Click(ByVal sender As Button, ByVal e As EventArgs) Handles Butt_Back_Inventory.Click
        If sender.Name = Butt_Back_Inventory.Name Then
            Lb_Topic.Visible = False
            ' Steps one level back: from the goods grid to the inventory grid, or from the
            ' inventory grid to the main inventory grid. In any other state, only the topic label
            ' is hidden.
            If DGV_Stuff.Visible = True Then
                Lb_Inventory.Visible = True
                DGV_Stuff.Visible = False
                DGV_Inventory.Visible = True
                DGV_MainInventory.Visible = False
                DGV_Report.Visible = False
            ElseIf DGV_Inventory.Visible = True Then
                DGV_Stuff.Visible = False
                DGV_Inventory.Visible = False
                DGV_MainInventory.Visible = True
                DGV_Report.Visible = False
            End If

            ' Reruns the inventory search so the grid now shown is refreshed. The search button is
            ' passed as sender, with no event arguments.
            Butt_Search_Inventory_Click(Butt_Search_Inventory, Nothing)
        End If

    End Sub

End Class
End Namespace
