' Event handlers for a settings form. The reset handler runs a fixed batch of SQL statements from
' the SectionStore2 string table through InSQL, reports the combined outcome in a right-to-left
' message box, and then calls the stop routine of every search area on the form. The tax handler
' sends one statement with the chosen rate. The combo handler loads the result of a query into
' DGVTable. The radio-button handler switches the lottery panel between its entry controls and its
' report grid. All messages and titles come from SectionStore5, and all SQL text comes from
' SectionStore2.
Namespace RenreNo
Partial Public Class MainSetting
    Inherits System.Windows.Forms.Form

    '重設查詢與設定值
    Private Sub ReSetButt_Click(sender As Object, e As EventArgs) Handles ResetButt.Click
        ' Flag starts True, so after the chain it is True only if every InSQL call returned True.
        Dim Flag As Boolean = True
        ' VB's And does not short-circuit, unlike AndAlso, so all 51 statements run even after one
        ' fails. Flag only records whether any of them failed. Swapping in AndAlso would skip
        ' every statement after the first failure.
        Flag = Flag And InSQL(SectionStore2(297288), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297325), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297368), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297403), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297446), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297489), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297530), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297577), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297634), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297693), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297756), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297829), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297882), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297931), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(297982), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298029), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298074), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298129), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298186), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298241), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298284), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298319), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298358), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298401), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298464), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298511), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298570), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298609), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298644), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298681), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298732), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298773), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298814), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298891), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(298964), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299039), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299122), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299217), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299300), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299371), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299450), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299543), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299634), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299711), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299790), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299873), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(299962), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(300047), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(300134), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(300213), False, True, True, 30UI, False, True)
        Flag = Flag And InSQL(SectionStore2(300286), False, True, True, 30UI, False, True)

        ' One combined result decides the message, so the user is not told which statement failed.
        ' For example, if 50 statements succeed and one fails, the user still sees only the
        ' failure box.
        If Flag Then
            MsgBox(SectionStore5(509), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, SectionStore5(103))
        Else
            ' Only the failure box adds the Critical icon. Both boxes keep the right-aligned,
            ' right-to-left style.
            MsgBox(SectionStore5(510), MsgBoxStyle.Critical Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, SectionStore5(102))
        End If

        ' The stop calls run whether or not the statements succeeded, so every search area is
        ' stopped after any reset attempt.
        StopSearch(True, True)
        OrderStopSearch(True, True)
        RegisterStopSearch(True, True)
        PayStopSearch(True, True)
        PoolStopSearch(True, True)
        POSStopSearch(True, True)
        SGStopSearch(True, True)
        VIPStopSearch(True, True)
        Cou1StopSearch(True, True)
        PDaySumStopSearch(True, True)
        PDayControlStopSearch(True, True)
        PDayGoodsControlStopSearch(True, True)
        PMemberSumStopSearch(True, True)
        PMemberCumulativeStopSearch(True, True)
        ' CheckConnection runs partway through the stop sequence, so only the calls after it run
        ' once it has returned.
        CheckConnection(30)
        PMemberMonthStopSearch(True, True)
        PSpeedFODStopSearch(True, True)
        PTypeFODStopSearch(True, True)
        FODStopSearch(True, True)
        PRecordZBStopSearch(True, True)
    End Sub

    '套用稅率至全部商品
    Private Sub TaxtoAllGoodsButt_Click(sender As Object, e As EventArgs) Handles TaxtoAllGoodsButt.Click
        ' The rate is appended to the statement text as the NumericUpDown's value in invariant format. Only on
        ' success does this stop the order search and show the same message as the reset. A failed
        ' call shows nothing from this handler.
        If InSQL(SectionStore2(300363) & NUDTax.Value.ToString(System.Globalization.CultureInfo.InvariantCulture), False, True, True, 30UI, False, True) Then
            OrderStopSearch(True, True)
            MsgBox(SectionStore5(509), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, SectionStore5(103))
        End If
    End Sub

    '依選取項目載入資料表
    Private Sub ComboBox23_SelectedValueChanged(sender As ComboBox, e As EventArgs)
        ' A Nothing SelectedValue, such as when no item is selected, skips the query entirely and
        ' leaves the grid unchanged.
        If sender.SelectedValue IsNot Nothing Then
            ' A DBNull selection appends the fixed SectionStore2(55723) text instead of a value.
            ' Any other value is appended as text after SectionStore2(55720). For example, a value
            ' of 5 gives SectionStore2(300406) & SectionStore2(55720) & "5". The result is stored
            ' as a DataTable, unlike the Boolean results used in the other handlers.
            Dim dtable As DataTable = InSQL(SectionStore2(300406) & If(sender.SelectedValue Is DBNull.Value, SectionStore2(55723), SectionStore2(55720) & sender.SelectedValue), True, True, True, 30UI, False, True)
            ' When InSQL returns Nothing, the NoLoad message is shown and DGVTable keeps whatever
            ' data source it already had.
            If dtable Is Nothing Then
                MsgBox(NoLoad, MsgBoxStyle.Exclamation, SectionStore5(102))
            Else
                DGVTable.DataSource = dtable
            End If
        End If
    End Sub
    '切換抽獎與抽獎報表
    Private Sub RBLottery_CheckedChanged(sender As Object, e As EventArgs) Handles RBLotteryReport.CheckedChanged, RBLottery.CheckedChanged
        ' LotteryCheck defaults to False, so if neither radio button is checked the form falls
        ' back to the report layout. The handler is attached to both buttons, so one click raises
        ' it twice, once for the button losing its check and once for the button gaining it. The
        ' second call sees the final state.
        Dim LotteryCheck As Boolean
        If RBLottery.Checked = True Then
            LotteryCheck = True
        ElseIf RBLotteryReport.Checked = True Then
            LotteryCheck = False
        End If
        ' The lottery entry controls and the report controls are always set to opposite
        ' visibility. For example, checking RBLottery shows the three labels, GrantTxt, AmountTxt,
        ' NUDPersonNum and LotteryStart, and hides SearchLottery and DGVLotteryReport.
        Label42.Visible = LotteryCheck
        Label43.Visible = LotteryCheck
        Label44.Visible = LotteryCheck
        GrantTxt.Visible = LotteryCheck
        AmountTxt.Visible = LotteryCheck
        NUDPersonNum.Visible = LotteryCheck
        LotteryStart.Visible = LotteryCheck
        ' SearchLottery and DGVLotteryReport use Not LotteryCheck, so they show only in the report
        ' layout.
        SearchLottery.Visible = Not LotteryCheck
        DGVLotteryReport.Visible = Not LotteryCheck
    End Sub
End Class
End Namespace
