' Sets up and opens the shared DocumentShowing viewer from a group of accounting buttons, first
' choosing which document it will display. One click handler serves every button and branches on
' the sender's Name. Most buttons just store a fixed negative code in theDocument.Number. The
' payroll, cost, production and warehouse buttons first ask for a year and month through the
' shared theInputBox, look the period up with getdatatable where needed, and fill the document
' fields or store a negative fallback code. After that, the viewer is shown modally and the
' document search list is refreshed.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender is declared As Button, so every event listed in Handles must come from a Button.
    ''' Buttons are told apart by comparing Name strings, not by reference.
    ''' </summary>
    Private Sub Butt_IncomExpense_Click(sender As Button, e As EventArgs) Handles Butt_IncomExpense.Click, ConvertBuyingGoodtoInventory.Click, DepreciationButt.Click, SaveTaxButt.Click, ClosingAccountButt.Click, OpenningAccountButt.Click, Butt_Payroll.Click, Butt_Cost.Click, Butt_WarehouseFlow.Click, Butt_ProduceDoc.Click
        ' The viewer is closed before its fields are reset, so a copy already on screen is not
        ' changed while visible. The same form instance is reused on every click.
        DocumentShowing.Close()
        DocumentShowing.Butt_Close.Visible = False

        DocumentShowing.RegYear = CInt(CBYear.SelectedItem)

        ' Each of these six buttons only gets its own negative Number and goes straight on to show
        ' the viewer.
        If sender.Name = Butt_IncomExpense.Name Then
            DocumentShowing.theDocument.Number = -1
        ElseIf sender.Name = ClosingAccountButt.Name Then
            DocumentShowing.theDocument.Number = -2
        ElseIf sender.Name = OpenningAccountButt.Name Then
            DocumentShowing.theDocument.Number = -3
        ElseIf sender.Name = ConvertBuyingGoodtoInventory.Name Then
            DocumentShowing.theDocument.Number = -4
        ElseIf sender.Name = DepreciationButt.Name Then
            DocumentShowing.theDocument.Number = -5
        ElseIf sender.Name = SaveTaxButt.Name Then
            DocumentShowing.theDocument.Number = -6
        ElseIf sender.Name = Butt_Payroll.Name Or sender.Name = Butt_Cost.Name Then
            ' theInputBox is shared by several branches, so it is closed and its controls are set
            ' up again here: no day box, visible month and year boxes, and no bank or free-text
            ' input.
            theInputBox.Close()
            If sender.Name = Butt_Payroll.Name Then
                theInputBox.Text = ns(179158)
            ElseIf sender.Name = Butt_Cost.Name Then
                theInputBox.Text = ns(511356)
            End If
            theInputBox.Label23.Visible = False
            theInputBox.Label24.Visible = True
            theInputBox.LbBankID.Visible = False
            theInputBox.Panel_Date.Visible = True
            theInputBox.CB_Initial_Day.Visible = False
            theInputBox.CB_Initial_Month.Visible = True
            theInputBox.CB_Initial_Year.Visible = True
            theInputBox.CB_Initial_Year.Enabled = True
            ' The default period is set back one month unless the date is on or after the 29th of
            ' December. For example, 20240615 gives 615 < 1229 and month 6 > 1, so the default is
            ' 20240515. 20240115 keeps January, because month 1 is not above 1. 20241230 is used
            ' unchanged.
            If SelectedDate Mod 10000 < 1229 Then
                theInputBox.Defualt_Date = If(SelectedDate \ 100 Mod 100 > 1, SelectedDate - 100, SelectedDate)
            Else
                theInputBox.Defualt_Date = SelectedDate
            End If
            theInputBox.CBBankID.Visible = False
            theInputBox.InputTxt.Visible = False
            theInputBox.InputLb.Text = ns(511383)
' Dialog loop: a month that is not numeric shows an error and jumps back here to reopen the
' dialog. Cancelling leaves the sub without opening the viewer.
againUserToDate:
            If theInputBox.ShowDialog() = DialogResult.OK Then
                If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) Then
                    DocumentShowing.Payroll_Date = CInt(theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem)

                    If sender.Name = Butt_Payroll.Name Then
                        ' If a row exists for the chosen period, its first row supplies
                        ' Facture_ID. Otherwise Number becomes -7.
                        Dim DT As DataTable = getdatatable(ns(511440) & DocumentShowing.Payroll_Date, True, True, True, 30, False, True)
                        If DT.Rows.Count > 0 Then
                            DocumentShowing.Facture_ID = DT.Rows(0)(ns(47179))
                        Else
                            DocumentShowing.theDocument.Number = -7
                        End If
                    ElseIf sender.Name = Butt_Cost.Name Then
                        ' Two lookups: the first finds a row for the LID_Cost account in the
                        ' chosen period. The second checks whether the Cost_BenefitAccountCode
                        ' account already has a row linked to that row's ID. The document fields
                        ' are taken from the first row only when the second lookup is empty. In
                        ' every other case Number becomes -12.
                        Dim DT_Serial As DataTable = getdatatable(ns(511692) & LID_Cost & ns(53813) & DocumentShowing.Payroll_Date, True, True, True, 30, False, True)
                        If DT_Serial.Rows.Count > 0 Then
                            Dim DT As DataTable = getdatatable(ns(511692) & Cost_BenefitAccountCode & ns(512024) & DT_Serial.Rows(0)(ns(28872)).ToString & ns(3647), True, True, True, 30, False, True)
                            If DT.Rows.Count = 0 Then
                                DocumentShowing.theDocument.ID = DT_Serial.Rows(0)(ns(28872))
                                DocumentShowing.theDocument.Number = DT_Serial.Rows(0)(ns(29315))
                                DocumentShowing.theDocument.RegDate = DT_Serial.Rows(0)(ns(8156))
                            Else
                                DocumentShowing.theDocument.Number = -12
                            End If
                        Else
                            DocumentShowing.theDocument.Number = -12
                        End If
                    End If
                Else
                    MsgBox(ns(512067), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ns(3478))
                    GoTo againUserToDate
                End If
            Else
                Exit Sub
            End If
        ElseIf sender.Name = Butt_ProduceDoc.Name Then
            ' Sets up the same dialog and default period as the payroll and cost branch, with a
            ' different title.
            theInputBox.Close()
            theInputBox.Text = ns(316778)
            theInputBox.Label23.Visible = False
            theInputBox.Label24.Visible = True
            theInputBox.LbBankID.Visible = False
            theInputBox.Panel_Date.Visible = True
            theInputBox.CB_Initial_Day.Visible = False
            theInputBox.CB_Initial_Month.Visible = True
            theInputBox.CB_Initial_Year.Visible = True
            theInputBox.CB_Initial_Year.Enabled = True
            If SelectedDate Mod 10000 < 1229 Then
                theInputBox.Defualt_Date = If(SelectedDate \ 100 Mod 100 > 1, SelectedDate - 100, SelectedDate)
            Else
                theInputBox.Defualt_Date = SelectedDate
            End If
            theInputBox.CBBankID.Visible = False
            theInputBox.InputTxt.Visible = False
            theInputBox.InputLb.Text = ns(511383)
againUserToDate_produce:
            If theInputBox.ShowDialog() = DialogResult.OK Then
                If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) Then
                    DocumentShowing.Payroll_Date = CInt(theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem)
                    ' Find returns Nothing when no account has this name; the sub is then left
                    ' without opening the viewer.
                    Dim LID_Cost_acc = AccountsList.ToList().Find(Function(account) account.Name = ns(317196))
                    Dim Cost_Benefit_acc = AccountsList.ToList().Find(Function(account) account.Name = ns(317343))
                    If LID_Cost_acc Is Nothing OrElse Cost_Benefit_acc Is Nothing Then Exit Sub
                    Dim LID_Cost_s As Integer = LID_Cost_acc.Code
                    Dim Cost_BenefitAccountCode_s As Integer = Cost_Benefit_acc.Code

                    ' These lookups use the codes of the accounts found by name, not the LID_Cost
                    ' and Cost_BenefitAccountCode fields used above. The document fields are
                    ' filled when the second lookup does return a row. In every other case Number
                    ' becomes -14.
                    Dim DT_Serial As DataTable = getdatatable(ns(512120) & LID_Cost_s & ns(53813) & DocumentShowing.Payroll_Date, True, True, True, 30, False, True)
                    If DT_Serial.Rows.Count > 0 Then
                        Dim DT As DataTable = getdatatable(ns(511692) & Cost_BenefitAccountCode_s & ns(512024) & DT_Serial.Rows(0)(ns(28872)).ToString & ns(3647), True, True, True, 30, False, True)
                        If DT.Rows.Count > 0 Then
                            DocumentShowing.theDocument.ID = DT.Rows(0)(ns(28872))
                            DocumentShowing.theDocument.Number = DT.Rows(0)(ns(29315))
                            DocumentShowing.theDocument.RegDate = DT.Rows(0)(ns(8156))
                        Else
                            DocumentShowing.theDocument.Number = -14
                        End If
                    Else
                        DocumentShowing.theDocument.Number = -14
                    End If
                Else
                    MsgBox(ns(512067), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ns(3478))
                    GoTo againUserToDate_produce
                End If
            Else
                Exit Sub
            End If
        ElseIf sender.Name = Butt_WarehouseFlow.Name Then
            theInputBox.Close()
            theInputBox.Text = ns(322790)
            theInputBox.Label23.Visible = False
            theInputBox.Label24.Visible = True
            theInputBox.LbBankID.Visible = False
            theInputBox.Panel_Date.Visible = True
            theInputBox.CB_Initial_Day.Visible = False
            theInputBox.CB_Initial_Month.Visible = True
            theInputBox.CB_Initial_Year.Visible = True
            theInputBox.CB_Initial_Year.Enabled = True
            ' The integer division keeps the year part of Final_YearMonth. For example, 202406 \
            ' 100 gives 2024.
            theInputBox.CB_Initial_Year.SelectedItem = Final_YearMonth \ 100
            theInputBox.CBBankID.Visible = False
            theInputBox.InputTxt.Visible = False
            ' This branch uses SelectedDate as it stands as the default, without the one-month
            ' step back used above.
            theInputBox.Defualt_Date = SelectedDate
            theInputBox.InputLb.Text = ns(511383)
again_SelectedDate:
            If theInputBox.ShowDialog() = DialogResult.OK Then
                If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) Then
                    ' The year comes from the year box. With 2024 and month "06" the result is
                    ' 202406.
                    DocumentShowing.Facture_Date = CInt(theInputBox.CB_Initial_Year.SelectedItem & theInputBox.CB_Initial_Month.SelectedItem)
                    ' The chosen month goes into Facture_Date rather than Payroll_Date, and Number
                    ' is always set to -11.
                    DocumentShowing.theDocument.Number = -11
                Else
                    MsgBox(ns(512067), MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, ns(3478))
                    GoTo again_SelectedDate
                End If
            Else
                Exit Sub
            End If
        End If
        ' The close button is hidden again right before showing the viewer, so every branch that
        ' reaches this point opens it the same way.
        DocumentShowing.Butt_Close.Visible = False
        Dim dR = DocumentShowing.ShowDialog()
        ' Runs only after the modal viewer has closed. Calling the search button's handler
        ' directly reloads the document list, so changes made in the viewer show up there.
        SearchDocButt_Doc_Click(SearchDocButt_Doc, Nothing)
    End Sub
End Class
End Namespace
