' Runs a weighted random gift lottery over active members and lets the operator confirm each
' winner. It also lists past lottery awards for a date range, keeps the amount box formatted with
' thousands separators, blocks non-digit key presses, and shows an SMS delivery status. btnEvents
' serves both the start and search buttons and picks its branch by the sender's name. Both
' branches read their date range from the same combo boxes. Winners are written to GiftLottery
' under General.CurrentTransactionID, and the draw skips members already recorded in a transaction
' inside that range.
Namespace RenreNo
    Partial Public Class MainSetting
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Re-entry guard for AmountTxt_TextChanged: writing sender.Text raises TextChanged again,
        ''' and this flag makes that nested call do nothing.
        ''' </summary>
        Dim _textboxChanged As Boolean

        ''' <summary>
        ''' The sender's Name decides the action: LotteryStart draws winners and SearchLottery fills
        ''' DGVLotteryReport. Any other sender only runs the date parsing.
        ''' </summary>
        Private Sub btnEvents(ByVal sender As Button, ByVal e As EventArgs)
            '-------------------------------------------Lottery--------------------------------------------------------
            Dim Start As Integer
            Dim Final As Integer
            Try
                ' Each date is built by joining the year, month and day texts and converting the
                ' result to Integer; for example "12", "3" and "4" become 1234. Empty or
                ' non-numeric text fails the conversion, so message 0701 is shown and nothing else
                ' runs.
                Start = CBIYear.Text & CBIMonth.Text & CBIDay.Text
                Final = CBDYear.Text & CBDMonth.Text & CBDDay.Text
            Catch ex As Exception
                MsgBox(General.msgOutput("0701"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000"))
                Exit Sub
            End Try
            If sender.Name = LotteryStart.Name Then
                ' The grant must be non-blank, numeric and above zero, and each failure has its
                ' own message. The person count must also be non-zero.
                If GrantTxt.Text.Replace(" ", "") = "" Then
                    MsgBox(General.msgOutput("0702"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000"))
                    Exit Sub
                End If
                Dim GrantNum As Long
                Try
                    GrantNum = GrantTxt.Text : If GrantNum <= 0 Then MsgBox(General.msgOutput("0703"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub
                Catch ex As Exception
                    MsgBox(General.msgOutput("0704"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub
                End Try

                If NUDPersonNum.Value = 0 Then MsgBox(General.msgOutput("0705"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub

                ' At least one of rank, gift or amount is required. The typed amount is only
                ' checked when neither a rank nor a gift is selected, because only then is it used
                ' as the prize.
                If CBRank.SelectedValue Is DBNull.Value And CBGift.SelectedValue Is DBNull.Value And AmountTxt.Text.Replace(" ", "") = "" Then
                    MsgBox(General.msgOutput("0706"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000"))
                    Exit Sub
                End If
                If CBRank.SelectedValue Is DBNull.Value And CBGift.SelectedValue Is DBNull.Value Then
                    Dim AmountNum As Long
                    Try
                        AmountNum = AmountTxt.Text.Replace(" ", "") : If AmountNum <= 0 Then MsgBox(General.msgOutput("0707"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub
                    Catch ex As Exception
                        MsgBox(General.msgOutput("0708"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub
                    End Try
                End If

                Dim Condition As String = ""
                ' A selected gift takes precedence over a selected rank. The matching VPC rows
                ' become the pool of possible prizes.
                If CBGift.SelectedValue IsNot DBNull.Value Then
                    Condition = "CGiftID=" & CBGift.SelectedValue
                ElseIf CBRank.SelectedValue IsNot DBNull.Value Then
                    Condition = "CGiftRankID=" & CBRank.SelectedValue
                End If
                Dim tempListItems As New List(Of General.VPC)
                If Condition <> "" Then
                    Dim tempTable As DataTable = General.Select_Command("SELECT CAmount,CPGiftType,CPGiftID FROM VPC Where " & Condition, True, True, True, 30UI, False, True)
                    For Each row As DataRow In tempTable.Rows
                        tempListItems.Add(New General.VPC With {
                                          .CGiftID = row("CPGiftID"),
                                          .CPGiftType = row("CPGiftType"),
                                          .CAmount = row("CAmount")})
                    Next
                End If

                ' The grant is scaled by General.ValueofPoint and rounded by CInt; if ValueofPoint
                ' were 10, a grant of "5" would give 50. The result caps how many candidate
                ' members the query returns.
                Dim AmountCount As Integer = CInt(CDbl(GrantTxt.Text) * General.ValueofPoint)
                Dim scriptMember As String = ""
                scriptMember &= "DECLARE @EndWork int = " & Start & " DECLARE @CTIMD INT=" & Final & ";"
                ' NEWID ordering shuffles the active members, and ROW_NUMBER keeps the first
                ' @GrantNum of them. Members with any GiftLottery row tied to a transaction whose
                ' CTimeDate lies between the two dates are excluded.
                Dim sqlScript As String = "DECLARE @GrantNum BigInt = " & AmountCount & "
" & scriptMember & "
SELECT Con.CMID,Con.CCountryCode,Con.CCode,Con.CName,Con.CCount FROM 
(
SELECT *, ROW_NUMBER() OVER(ORDER BY NEWID ()) AS RowNum_ FROM MO Where CMID NOT IN (SELECT DISTINCT(CMID) FROM GiftLottery WHERE CTID IN (SELECT CTID FROM Transactions  WHERE CTimeDate BETWEEN @EndWork AND @CTIMD)) 
AND CMIsActive=1) As Con
Where Con.RowNum_<=@GrantNum"
                Dim tblPersons As DataTable = General.Select_Command(sqlScript, True, True, True, 30UI, False, True)
                Dim listPersons As New List(Of Person)

                Dim i As Integer
                For i = 0 To tblPersons.Rows.Count - 1

                    Dim j As Integer
                    ' Each member is added CCount times, which weights the draw: a member with
                    ' CCount 3 is three times as likely to be picked as one with CCount 1. A
                    ' missing country code becomes "IRANI", and a missing CCode falls back to
                    ' CName.
                    For j = 0 To tblPersons.Rows(i)("CCount") - 1
                        Dim prs As New Person
                        prs.CCountryCode = If(TypeOf tblPersons.Rows(i)("CCountryCode") Is DBNull, "IRANI", tblPersons.Rows(i)("CCountryCode"))
                        prs.CCode = If(TypeOf tblPersons.Rows(i)("CCode") Is DBNull, tblPersons.Rows(i)("CName"), tblPersons.Rows(i)("CCode"))
                        prs.CMID = tblPersons.Rows(i)("CMID")

                        listPersons.Add(prs)
                    Next
                Next
                Dim selectedPersons As New List(Of Person)

                ' No candidates means there is nothing to draw, so message 0711 is shown and the
                ' method exits.
                If listPersons.Count = 0 Then
                    MsgBox(General.msgOutput("0711"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000"))
                    Exit Sub
                End If

                Dim TempInd As Decimal

                ' Runs NUDPersonNum.Value draws. A draw the operator answers No to still counts
                ' and leaves the pool unchanged, so fewer winners than requested can result.
                For TempInd = 0 To NUDPersonNum.Value - 1
                    Dim valueIndex = RandomGenerator.Next(listPersons.Count)
                    Dim tempObj As General.VPC
                    ' With several prize rows one is picked at random, and with exactly one it is
                    ' used directly. With none, the typed amount times ValueofPoint becomes the
                    ' prize, with type "IRR".
                    If tempListItems.Count > 1 Then
                        tempObj = tempListItems(RandomGenerator.Next(tempListItems.Count))

                    ElseIf tempListItems.Count = 1 Then
                        tempObj = tempListItems(0)
                    Else
                        tempObj.CAmount = AmountTxt.Text * General.ValueofPoint
                        tempObj.CPGiftType = "IRR"
                    End If
                    ' The prize amount is divided back by ValueofPoint so the operator sees it in
                    ' General.CurrencyName units.
                    If MsgBox("نفر " & TempInd + 1 & " ام با کد کشور " & listPersons(valueIndex).CCountryCode & " و شماره عضویت " & listPersons(valueIndex).CMID & " با کد " & listPersons(valueIndex).CCode & " است." & vbCrLf & "جایزه: " & tempObj.CPGiftType & " به ارزش " & CInt(tempObj.CAmount / General.ValueofPoint).ToString("N0") & " " & General.CurrencyName & " میباشد." & vbCrLf & "آیا تایید می‌شود؟",
                            MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0103")) = MsgBoxResult.Yes Then
                        selectedPersons.Add(listPersons(valueIndex))
                        ' A prize with CGiftID 0 is stored with a NULL gift ID. CRCount stores the
                        ' amount scaled by ValueofPoint.
                        General.Select_Command("INSERT INTO GiftLottery(CTID, CUserID, CGiftID, CRCount, CMID) VALUES(" & General.CurrentTransactionID & "," & General.UserID & "," & IIf(tempObj.CGiftID = 0, "NULL", tempObj.CGiftID) & "," & tempObj.CAmount & "," & listPersons(valueIndex).CMID & ")", False, True, True, 30UI, False, True)
                        ' Every entry of the winner is removed, so none of the other CCount
                        ' copies stay in the pool.
                        Dim winnerCMID = listPersons(valueIndex).CMID
                        listPersons.RemoveAll(Function(p) p.CMID = winnerCMID)
                        MsgBox(General.msgOutput("0710"), MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0103"))
                        ' Once the last winner's entries are removed the pool can be empty, and
                        ' the remaining draws are abandoned.
                        If listPersons.Count = 0 Then
                            MsgBox(General.msgOutput("0711"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000")) : Exit Sub
                        End If
                    End If
                Next
            ElseIf sender.Name = SearchLottery.Name Then
                Dim Condition As String = ""
                ' Unlike the draw, the search combines rank and gift filters with AND when both
                ' are selected.
                If CBRank.SelectedValue IsNot DBNull.Value Then
                    Condition &= " And CGiftRankID=" & CBRank.SelectedValue
                End If
                If CBGift.SelectedValue IsNot DBNull.Value Then
                    Condition &= " And Lot.CGiftID=" & CBGift.SelectedValue
                End If

                ' Dividing CRCount by ValueofPoint turns the stored value back into the amount
                ' entered. Rows are limited to transactions whose CTimeDate falls between the two
                ' parsed dates.
                Dim tblLottery As DataTable = General.Select_Command("SELECT Lot.CMID, MO.CCountryCode, MO.CCode, Lot.CRCount / " & General.ValueofPoint & " As Amount, Lot.CGiftID, Trans.CTimeDate AS 'EndWork' FROM
GiftLottery as Lot
INNER JOIN MO ON Lot.CMID = MO.CMID
INNER JOIN VPC ON Lot.CGiftID = VPC.CPGiftID
INNER JOIN Transactions as Trans ON Lot.Ctid = Trans.CTID
WHERE Trans.CTimeDate BETWEEN " & Start & " AND " & Final & Condition, True, True, True, 30UI, False, True)
                DGVLotteryReport.DataSource = tblLottery
            End If
        End Sub

        '----------------------------------------------OnlyNumber-------------------------------------------
        Private Sub AmountTxt_TextChanged(sender As TextBox, e As EventArgs)
            Try
                ' The guard is set before sender.Text is rewritten and cleared afterwards, so the
                ' reformatting does not re-enter this handler.
                If Not _textboxChanged Then
                    If sender IsNot Nothing AndAlso sender.Text IsNot Nothing AndAlso sender.Text <> "" Then
                        _textboxChanged = True
                        Try
                            ' Commas are stripped before the text converts to Integer, and the
                            ' text is then rewritten with group separators; "1234567" becomes
                            ' "1,234,567". The caret is moved to the end so typing continues after
                            ' the last digit.
                            Dim value As Integer = sender.Text.Replace(",", "").Replace(",", "")
                            sender.Text = value.ToString("N0")
                            sender.Select(sender.Text.Length, 0)
                        Catch ex As Exception
                            ' Text that does not fit an Integer, or is not numeric, shows message
                            ' 0712. The box is then reset to 0 and fully selected so the next
                            ' keystroke replaces it.
                            MsgBox(General.msgOutput("0712"), MsgBoxStyle.Exclamation + MsgBoxStyle.MsgBoxRight + MsgBoxStyle.MsgBoxRtlReading, General.msgOutput("0000"))
                            sender.Text = 0
                            sender.SelectAll()
                        End Try

                        _textboxChanged = False
                    End If

                End If
            Catch ex As Exception
                ' Any other failure is tagged with this handler's name and passed to General.Saver
                ' instead of reaching the form.
                ex.Source = "AmountTxt_TextChanged"
                General.Saver(ex, True)
            End Try

        End Sub

        '__________________________________________________SMSCode______________________________________________-
        Private Sub Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SMSTrackingButt.Click

            Dim Send As String
            ' Sends the tracking code typed in SMSCode to the SOAP service's GetDelivery call and
            ' shows the returned text unchanged. The Using block disposes the client even if the
            ' call throws.
            Using s As Razpayamak.SendSoapClient = New Razpayamak.SendSoapClient
                Send = s.GetDelivery(SMSCode.Text)
            End Using

            MsgBox(Send)
        End Sub

        Private Sub NumberOnly(sender As TextBox, ByVal e As KeyPressEventArgs)
            ' Marking the key press as handled drops it. Only characters Char.IsNumber accepts
            ' (which includes non-Latin Unicode digits) and control keys such as Backspace reach
            ' the box.
            If Not Char.IsNumber(e.KeyChar) AndAlso Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
            If Char.IsLetter(e.KeyChar) Then
                e.Handled = True
            End If

        End Sub

    End Class
End Namespace
