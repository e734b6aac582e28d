' Applies a saved column layout to the orders grid, hides columns and cost/benefit controls
' depending on purchase mode and user level, then runs a totals query and fills the payment
' totals. ColumnReorder matches grid columns by name against the parallel lists ColsName,
' ColsVisible and ColsDisplayIndex in A.WMenuR. It writes the raw totals back into
' A.WMenuR.PayMethods, so code that reads those totals depends on this method having run first.
Namespace RenreNo
    Partial Public Class MenuReport
        Inherits Form

        Private Sub ColumnReorder(query As String, aplyModif As Boolean)
            If A.WMenuR.ColsVisible IsNot Nothing Then
                If A.WMenuR.ColsVisible.Count > 0 Then
                    ' Counts the frozen columns. With 3 frozen columns, a non-frozen column whose
                    ' saved index is 0 is placed at display index 3, right after the frozen block.
                    Dim Displa_Index As Integer = 0
                    For KV As Integer = 0 To DGVOrders.Columns.Count - 1
                        If DGVOrders.Columns(KV).Frozen Then Displa_Index += 1
                    Next
                    ' Frozen columns are numbered 0, 1, 2 in grid order and their saved indices
                    ' are ignored, so they stay leftmost.
                    Dim IF_Index As Integer = 0
                    For KV As Integer = 0 To DGVOrders.Columns.Count - 1
                        Dim Index = A.WMenuR.ColsName.FindIndex(Function(value As String) value = DGVOrders.Columns(KV).Name)
                        ' A column is hidden in the Else branch if its name is missing from
                        ' ColsName (FindIndex gives -1) or its header contains the given text.
                        If Index > -1 AndAlso Not DGVOrders.Columns(KV).HeaderText.Contains(A.Txt.AT(263291)) Then
                            DGVOrders.Columns(KV).Visible = A.WMenuR.ColsVisible(Index)
                            If DGVOrders.Columns(KV).Frozen Then
                                DGVOrders.Columns(KV).DisplayIndex = IF_Index : IF_Index += 1
                            Else
                                If A.WMenuR.ColsDisplayIndex(Index) = 0 Then   'automatico
                                    DGVOrders.Columns(KV).DisplayIndex = Displa_Index
                                Else
                                    ' A saved index past the last position is clamped. With 20
                                    ' columns, a saved 25 becomes 19.
                                    If A.WMenuR.ColsDisplayIndex(Index) > DGVOrders.Columns.Count - 1 Then
                                        DGVOrders.Columns(KV).DisplayIndex = DGVOrders.Columns.Count - 1
                                    Else
                                        DGVOrders.Columns(KV).DisplayIndex = A.WMenuR.ColsDisplayIndex(Index)
                                    End If
                                End If
                            End If
                        Else
                            DGVOrders.Columns(KV).Visible = False
                        End If
                    Next
                End If
            End If
            ' Runs after the layout loop, so in purchase mode these columns are hidden even if the
            ' saved settings show them.
            If CB_Purchase.Checked Then
                DGVOrders.Columns(CostCol.Name).Visible = False
                DGVOrders.Columns(BenefitCol.Name).Visible = False
                DGVOrders.Columns(GoodIDCol.Name).Visible = False
                DGVOrders.Columns(Col_BesTopic.Name).Visible = False
                DGVOrders.Columns(NumberCol.Name).Visible = False
                DGVOrders.Columns(PriceCol.Name).Visible = False
                DGVOrders.Columns(GoodTypeIDCol.Name).Visible = False
                DGVOrders.Columns(Col_FatherName.Name).Visible = False
                DGVOrders.Columns(PayCodeCol.Name).Visible = False
                DGVOrders.Columns(TerminalIDCol.Name).Visible = False
                DGVOrders.Columns(PANIDCol.Name).Visible = False
                DGVOrders.Columns(TrackingCodeCol.Name).Visible = False
                DGVOrders.Columns(AgeCol.Name).Visible = False
                DGVOrders.Columns(Col_OrderChannel.Name).Visible = False
                DGVOrders.Columns(ReservedCol.Name).Visible = False
                DGVOrders.Columns(CompanyIDCol.Name).Visible = False
            End If
            ' The label is shown only when not in purchase mode and the user level is not Grade.
            ' And is not short-circuit here, so both sides are evaluated.
            Lb_Cost.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Lb_Cost_Unit.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Lb_Benefit.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Lb_Benefit_Unit.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Txt_Cost.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Txt_Benefit.Visible = Not CB_Purchase.Checked And A.Gen.User.Security_Level <> A.Gen.Security_Levels.Grade
            Dim HelpDT As System.Data.DataTable
            ' Both branches wrap the query in a prefix and a suffix and call paytraer with the
            ' same flags. When aplyModif is set, one fragment of the query is replaced first.
            If aplyModif Then
                query = query.Replace(A.Txt.AT(217774), A.Txt.AT(683396))
                HelpDT = A.Gen.paytraer(A.Txt.AT(683413) & query & A.Txt.AT(684233), True, True, True, 30, False, True)
            Else
                HelpDT = A.Gen.paytraer(A.Txt.AT(684515) & query & A.Txt.AT(685279), True, True, True, 30, False, True)
            End If
            ' A Nothing result with error text shows a message. A Nothing result without error
            ' text leaves silently, and the totals keep their old values.
            If HelpDT Is Nothing And A.Gen.ErrorText <> "" Then MsgBox(A.Gen.ErrorText, A.Gen.ErrorMsgStyle, A.Gen.TranslateMsg)
            If HelpDT Is Nothing Then Exit Sub
            ' Each row is routed by its key value 1 to 5, and other keys are ignored. If a key
            ' repeats, the later row overwrites the earlier one.
            For i As Integer = 0 To HelpDT.Rows.Count - 1
                If HelpDT.Rows(i)(A.Txt.AT(49658)) = 1 Then
                    A.WMenuR.PayMethods.CashTotal = HelpDT.Rows(i)(A.Txt.AT(685549))
                    ' The raw total is stored, but the box shows it divided by ExchangeRate.
                    ' Convert.ToInt64 rounds half to even, so 1500 at rate 1000 gives 1.5, which
                    ' displays as 2, and 2500 displays as 2.
                    TCashTxt.Text = Convert.ToInt64((HelpDT.Rows(i)(A.Txt.AT(685549)) / A.Gen.ExchangeRate)).ToString(A.Txt.AT(3733))
                ElseIf HelpDT.Rows(i)(A.Txt.AT(49658)) = 2 Then
                    A.WMenuR.PayMethods.CardTotal = HelpDT.Rows(i)(A.Txt.AT(685549))
                    TCardTxt.Text = Convert.ToInt64((HelpDT.Rows(i)(A.Txt.AT(685549)) / A.Gen.ExchangeRate)).ToString(A.Txt.AT(3733))
                ElseIf HelpDT.Rows(i)(A.Txt.AT(49658)) = 3 Then
                    A.WMenuR.PayMethods.InternetTotal = HelpDT.Rows(i)(A.Txt.AT(685549))
                    TInternetTxt.Text = Convert.ToInt64((HelpDT.Rows(i)(A.Txt.AT(685549)) / A.Gen.ExchangeRate)).ToString(A.Txt.AT(3733))
                ElseIf HelpDT.Rows(i)(A.Txt.AT(49658)) = 4 Then
                    A.WMenuR.PayMethods.BoneTotal = HelpDT.Rows(i)(A.Txt.AT(685549))
                    TBoneTxt.Text = Convert.ToInt64((HelpDT.Rows(i)(A.Txt.AT(685549)) / A.Gen.ExchangeRate)).ToString(A.Txt.AT(3733))
                ElseIf HelpDT.Rows(i)(A.Txt.AT(49658)) = 5 Then
                    A.WMenuR.PayMethods.CreditTotal = HelpDT.Rows(i)(A.Txt.AT(685549))
                    TCreditTxt.Text = Convert.ToInt64((HelpDT.Rows(i)(A.Txt.AT(685549)) / A.Gen.ExchangeRate)).ToString(A.Txt.AT(3733))
                End If
            Next
        End Sub
    End Class
End Namespace
