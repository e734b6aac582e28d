' Runs the side buttons and date controls of the touch order form. The three report buttons swap
' their images through ReplaceButtonImage, highlight the chosen one through SendButtonColor, and
' then rerun Globals.SearchControl. The six other side buttons each open a form through
' MainForm.OpenForm. The date checkbox and the day combo build an integer date and search with it.
' OrdersFirstBindingDone is set on the first DataBindingComplete of DGVOrders, and until then the
' checkbox handler changes only the layout. ResetRadif renumbers grid rows and colours them.
Imports ThoughtWorks.QRCode
Imports CalraRel
Imports TaxCollectData.Library

Namespace RenreNo
Partial Public Class TouchView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stays False until DGVOrders first finishes binding. While False, CBNowDate_CheckChanged
    ''' changes only the layout and runs no search.
    ''' </summary>
    Dim OrdersFirstBindingDone As Boolean
#Region "Select Button"
    ''' <summary>
    ''' Only the price button is gated by Globals.UserSetting.ReportsList. An allowed value
    ''' continues, one coded value shows message 47, and any other non-empty value shows message 87.
    ''' Every rejected case leaves the sub before the images change or a search runs.
    ''' </summary>
    Private Sub ActivateButton(sender As System.Windows.Forms.Button, e As System.Windows.Forms.MouseEventArgs) Handles ReporPriceButt.Click, ReportNumberButt.Click, ReportReciepcButt.Click
        If sender.Name = ReporPriceButt.Name Then
            ' When this test passes, the empty branch falls through to the image swap below.
            If Globals.UserSetting.ReportsList.Contains(Texts.Decode(892647)) = True _
                Or Globals.UserSetting.ReportsList = Texts.Decode(136372) Then
            ElseIf Globals.UserSetting.ReportsList = Texts.Decode(9781) Then
                If GVars.Passport.Touch Then
                    Dim Result As MsgBoxResult
                    Result = MsgBox(Language.Messages(47), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Language.Messages(102))
                End If
                If GVars.Passport.Touch = False Then MsgBox(Language.Messages(47), MsgBoxStyle.Exclamation, Language.Messages(102))
                Exit Sub
            Else
                ' An empty ReportsList also exits, but shows no message.
                If Globals.UserSetting.ReportsList <> "" Then
                    If GVars.Passport.Touch Then
                        Dim Result As MsgBoxResult
                        Result = MsgBox(Language.Messages(87), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Language.Messages(102))
                    End If
                    If GVars.Passport.Touch = False Then Dim Result As MsgBoxResult = MsgBox(Language.Messages(87), MsgBoxStyle.Exclamation, Language.Messages(102))
                End If
                Exit Sub
            End If
            ' All three buttons get their default image first, and only then does the sender get
            ' its active image. The sender is one of the three, so doing it in the other order
            ' would overwrite its active image.
            ReplaceButtonImage(ReportReciepcButt, Texts.Decode(880991))
            ReplaceButtonImage(ReportNumberButt, Texts.Decode(881050))
            ReplaceButtonImage(ReporPriceButt, Texts.Decode(881109))
            ReplaceButtonImage(sender, Texts.Decode(892656))
            SendButtonColor(sender, Nothing)
        ElseIf sender.Name = ReportNumberButt.Name Then
            ReplaceButtonImage(ReportReciepcButt, Texts.Decode(880991))
            ReplaceButtonImage(ReportNumberButt, Texts.Decode(881050))
            ReplaceButtonImage(ReporPriceButt, Texts.Decode(881109))
            ReplaceButtonImage(sender, Texts.Decode(892713))
            SendButtonColor(sender, Nothing)
        ElseIf sender.Name = ReportReciepcButt.Name Then
            ReplaceButtonImage(ReportReciepcButt, Texts.Decode(880991))
            ReplaceButtonImage(ReportNumberButt, Texts.Decode(881050))
            ReplaceButtonImage(ReporPriceButt, Texts.Decode(881109))
            ReplaceButtonImage(sender, Texts.Decode(892770))
            SendButtonColor(sender, Nothing)
        End If
        ' Passes 0 as the date argument, while the date handlers pass a computed date.
        Globals.SearchControl(True, False, Selected_Order_Type, 0)
        ' Whenever Passport.ResetGHBTime is set, each search is followed by the same two steps:
        ' ResetGhazaButtonLastTime, then UpdateTables for Last_SaloonID.
        If GVars.Passport.ResetGHBTime Then
            GVars.ResetGhazaButtonLastTime(True, True)
            UpdateTables(Last_SaloonID)
        End If
        DGVSelectedGoods.Focus()

    End Sub
    ''' <summary>
    ''' Chooses the form by comparing button names, so each button opens exactly one form.
    ''' </summary>
    Private Sub SendButtonDown(sender As System.Windows.Forms.Button, e As System.EventArgs) Handles ReportButt.Click, GoodsButt.Click, StoreSettingButt.Click, AccountingButt.Click, StoreButt.Click, CustomersButt.Click
        If sender.Name = ReportButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormReports)
        ElseIf sender.Name = GoodsButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormGoods)
        ElseIf sender.Name = StoreSettingButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormStoreSetting)
        ElseIf sender.Name = AccountingButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormAccounting)
        ElseIf sender.Name = StoreButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormStore)
        ElseIf sender.Name = CustomersButt.Name Then
            My.Forms.MainForm.OpenForm(My.Forms.FormCustomers)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the old image so it can be disposed after the new one is assigned, which means the
    ''' button never holds a disposed image. Image.FromFile keeps the file locked for as long as the
    ''' image lives.
    ''' </summary>
    Private Sub ReplaceButtonImage(Butt As System.Windows.Forms.Button, FileName As String)
        Dim OldImage As System.Drawing.Image = Butt.Image
        Butt.Image = System.Drawing.Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & FileName)
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub

    Private Sub SendButtonColor(sender As System.Windows.Forms.Button, e As System.EventArgs)
        ' Only the three report buttons take part. The sender gets ActiveCol with black text, and
        ' the other two turn grey with white text.
        For Each ButtX As Button In {ReportReciepcButt, ReporPriceButt, ReportNumberButt}
            If ButtX.Name = sender.Name Then
                ButtX.BackColor = ActiveCol
                ButtX.FlatAppearance.MouseOverBackColor = ActiveCol
                ButtX.ForeColor = Color.Black
            Else
                ' FromArgb(100,100,100,100) gives grey at alpha 100 of 255. The hover colour is
                ' set to the same value, so hovering over an inactive button does not change its
                ' look.
                ButtX.BackColor = Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
                ButtX.FlatAppearance.MouseOverBackColor = Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
                ButtX.ForeColor = Color.White
            End If
        Next
        DGVSelectedGoods.Focus()
    End Sub
#End Region
    ''' <summary>
    ''' Checking the box hides the year, month and day combos and their two labels. Unchecking shows
    ''' them again.
    ''' </summary>
    Private Sub CBNowDate_CheckChanged(sender As System.Windows.Forms.CheckBox, e As System.EventArgs) Handles CBNowDate.CheckedChanged
        Try
            Dim Date_TODAY As Integer
            If sender.Checked = True Then
#Region "CheckBox Changed To True"
                sender.BackColor = Color.Green
                YEARCOMBOS.Visible = False
                MONTHCOMBOS.Visible = False
                DAYCOMBOS.Visible = False
                Label11.Visible = False
                Label14.Visible = False
#End Region
            Else
                sender.BackColor = Color.Transparent
                YEARCOMBOS.Visible = True
                MONTHCOMBOS.Visible = True
                DAYCOMBOS.Visible = True
                Label11.Visible = True
                Label14.Visible = True
            End If
            If OrdersFirstBindingDone Then
                If CBNowDate.Checked Then
                    ' Dates before the Int16_Shab*100 threshold count as the previous day. For
                    ' example, with Int16_Shab = 4 the threshold is 400, so a Time_Now of 330
                    ' selects Globals.YesterdayDate(PersianDate).
                    Date_TODAY = CInt(If(GVars.Time_Now < (GVars.Passport.Int16_Shab * 100), Globals.YesterdayDate(GVars.PersianDate), GVars.PersianDate))
                    ' Compares PersianDate with the year, month and day items joined as text. When
                    ' they differ, Reset_Click is called.
                    If GVars.PersianDate <> YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem Then Reset_Click()
                Else
                    Try
                        Dim Aaa As Int32 = CInt(YEARCOMBOS.SelectedItem)
                        Date_TODAY = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
                    Catch ex As Exception
                    End Try
                End If
                ' A zero date means no usable date, so no search runs.
                If Date_TODAY <> 0 Then
                    Globals.SearchControl(True, False, Selected_Order_Type, Date_TODAY)
                    If GVars.Passport.ResetGHBTime Then
                        GVars.ResetGhazaButtonLastTime(True, True)
                        UpdateTables(Last_SaloonID)
                    End If
                End If
            End If
        Catch ex As Exception
            ' Tags the error with a coded source and logs it through SaveErorr.
            ex.Source = Texts.Decode(892827)
            GVars.SaveErorr(ex, True)
        End Try
        DGVSelectedGoods.Focus()
    End Sub
    ''' <summary>
    ''' Walks the rows of the data source, using a property fetched by name through CallByName. For
    ''' each row it puts the delete, increase and decrease icons on the grid row with the same index
    ''' and writes I+1 into that row. It then sorts descending by Radif. The colouring pass always
    ''' works on DGVSelectedGoods, whatever grid was passed in.
    ''' </summary>
    Public Sub ResetRadif(DGV As DataGridView)
        Try
            Dim I As Integer = 0
            For Each Row As DataRow In CType(CallByName(DGV.DataSource, Texts.Decode(141227), CallType.Get), IEnumerable)
                ' Each call loads three fresh images from disk for every row.
                DGV.Rows.Item(I).Cells(DelCol.Name).Value = System.Drawing.Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Texts.Decode(892876))
                DGV.Rows.Item(I).Cells(IncreaseCol.Name).Value = System.Drawing.Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Texts.Decode(892903))
                DGV.Rows.Item(I).Cells(DecreaseCol.Name).Value = System.Drawing.Image.FromFile(AppDomain.CurrentDomain.BaseDirectory & Texts.Decode(892930))
                ' Writes the 1-based position into row I. For example, three rows get 1, 2 and 3,
                ' and the descending sort then shows them as 3, 2, 1.
                CallByName(CallByName(DGV.DataSource, Texts.Decode(141227), CallType.Get, I), Texts.Decode(204739), CallType.Let, Texts.Decode(142152), I + 1)
                I += 1
            Next
            DGV.Sort(DGV.Columns(Radif.Name), System.ComponentModel.ListSortDirection.Descending)
            For x As Integer = 0 To DGVSelectedGoods.Rows.Count - 1
                ' A row turns lime only when Bool_ShowSaleBespokens is on and BespokenIDsCol_
                ' holds a value. Both Nothing and DBNull count as empty and give white cells with
                ' a blue selection.
                If Globals.AdvancedSettings.Bool_ShowSaleBespokens AndAlso (DGVSelectedGoods.Rows(x).Cells.Item(BespokenIDsCol_.Name).Value IsNot Nothing AndAlso Not DGVSelectedGoods.Rows(x).Cells.Item(BespokenIDsCol_.Name).Value Is DBNull.Value) Then
                    For FORCellIndex As Integer = 0 To DGVSelectedGoods.Columns.Count - 1
                        DGVSelectedGoods.Rows(x).Cells.Item(FORCellIndex).Style.BackColor = Color.Lime
                        DGVSelectedGoods.Rows(x).Cells.Item(FORCellIndex).Style.SelectionBackColor = Color.Lime
                    Next
                Else
                    For FORCellIndex As Integer = 0 To DGVSelectedGoods.Columns.Count - 1
                        DGVSelectedGoods.Rows(x).Cells.Item(FORCellIndex).Style.BackColor = Color.White
                        DGVSelectedGoods.Rows(x).Cells.Item(FORCellIndex).Style.SelectionBackColor = Color.Blue
                    Next
                End If
            Next
        Catch ex As Exception
            ex.Source = Texts.Decode(892957)
            GVars.SaveErorr(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' Only DAYCOMBOS raises this handler, so changing the year or month alone does not search
    ''' here. The search waits until Globals.OrdersLoaded is set. A conversion failure is logged.
    ''' </summary>
    Private Sub DateCombo_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles DAYCOMBOS.SelectedIndexChanged
        Try
            Dim DD As Integer
            If CBNowDate.Checked Then
                DD = CInt(If(GVars.Time_Now < (GVars.Passport.Int16_Shab * 100), Globals.YesterdayDate(GVars.PersianDate), GVars.PersianDate))
            Else
                DD = CInt(YEARCOMBOS.SelectedItem & MONTHCOMBOS.SelectedItem & DAYCOMBOS.SelectedItem)
            End If
            If Globals.OrdersLoaded Then
                Globals.SearchControl(True, False, Selected_Order_Type, DD)
                If GVars.Passport.ResetGHBTime Then
                    GVars.ResetGhazaButtonLastTime(True, True)
                    UpdateTables(Last_SaloonID)
                End If
            End If
        Catch ex As Exception
            ex.Source = Texts.Decode(535995)
            GVars.SaveErorr(ex, True)
        End Try
    End Sub

    ''' <summary>
    ''' CBNowDate is checked before the flag is set. The CheckedChanged event this raises therefore
    ''' still sees False and only adjusts the layout. If the box was already checked, no event fires
    ''' at all.
    ''' </summary>
    Private Sub mn_DataBindingComplete(sender As System.Object, e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles DGVOrders.DataBindingComplete
        If OrdersFirstBindingDone = False Then
            CBNowDate.Checked = True
            OrdersFirstBindingDone = True
        End If
    End Sub

End Class
End Namespace
