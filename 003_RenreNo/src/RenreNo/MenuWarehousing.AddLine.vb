Namespace RenreNo
    Partial Public Class MenuWarehousing
        Inherits System.Windows.Forms.Form

        Private Sub Add_Butt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Add_Butt.Click

            ' زمانی که کاربر می خواهد یک رکورد جدید را ثبت نماید رخ می دهد
            ' تحویل دادن یا پس دادن کالا به فروشگاه ها
            If CBStore.SelectedValue Is Nothing Or CBStoreTo.SelectedValue Is Nothing Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(699745), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                Exit Sub
            End If
            Dim goodinitdate As DataRow()
            Dim bool As Boolean = False
            If IsStoreWarehouse Then
                goodinitdate = StoresTbl.Select(MConvertCurrency(699812) & CBStore.SelectedValue & MConvertCurrency(699829) & CBStoreTo.SelectedValue & MConvertCurrency(699888))
            Else

                goodinitdate = GoodsInitDateTbl.Select(MConvertCurrency(699917) & CBStore.SelectedValue & MConvertCurrency(699936) & CBStoreTo.SelectedValue & MConvertCurrency(699888))
                If GoodsInitDateTbl.Select(MConvertCurrency(699917) & CBStoreTo.SelectedValue & MConvertCurrency(699991)).Count > 0 Then bool = True
            End If


            If GoodNameTxt.Tag Is Nothing OrElse GoodNameTxt.Tag.ToString.Replace(MConvertCurrency(3402), "") = "" Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700030), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), "") = "" Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700089), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf Not IsNumeric(PriceTxt.Text.Replace(MConvertCurrency(3485), "")) Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(592483), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))

            ElseIf Not IsNumeric(AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), "")) Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(212956), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf (AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), "") = 0 And goodinitdate.Length = 0) Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700152), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf (RB_Transfer.Checked Or RB_Return.Checked) AndAlso (CBStoreTo.Text = "" Or CBStoreTo.SelectedValue Is DBNull.Value) Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700205), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf (RB_Transfer.Checked Or RB_Return.Checked) AndAlso CBStore.SelectedValue = CBStoreTo.SelectedValue Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700256), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            ElseIf (AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), "") <= 0 And goodinitdate.Length = 0) Then
                Dim result As MsgBoxResult = MsgBox(MConvertCurrency(700331), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
            Else
                Dim goodreceiptdatedt As DataTable = GetConfirmedData(MConvertCurrency(700398) & GoodReceiptID.ToString & MConvertCurrency(3647), True, True, True, 30UI, False, True)

                Dim sourceIscenter As String
                Dim desIscenter As String
                If IsStoreWarehouse Then
                    sourceIscenter = MConvertCurrency(700483)
                    desIscenter = MConvertCurrency(700649)

                Else
                    sourceIscenter = MConvertCurrency(700831)
                    desIscenter = MConvertCurrency(701009)

                End If
                Dim lastInputDateDescription As String = MConvertCurrency(701215)
                Dim Quantity As Decimal
                If RB_Transfer.Checked Then
                    Quantity = AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), "")
                ElseIf RB_Return.Checked Then
                    Quantity = -CDbl(AddedQuantityTxt.Text.Replace(MConvertCurrency(3485), ""))
                End If
                Dim LastInputDate As Integer = 0

                Dim InitialView As Integer = Initial_View


                If Business_MDL.IsChangeTarikh(MConvertCurrency(194305)) Then

                    theInputBox.Close()
                    With theInputBox
                        .Text = MConvertCurrency(179147)
                        .Label23.Visible = False
                        .Label24.Visible = True
                        .LbBankID.Visible = False
                        .Panel_Date.Visible = True
                        .CB_Initial_Day.Visible = True
                        .CB_Initial_Month.Visible = True
                        .CB_Initial_Year.Visible = True
                        .CB_Initial_Year.Enabled = True
                        .CB_Initial_Year.SelectedItem = Initial_Date \ 10000
                        .CBBankID.Visible = False
                        .InputTxt.Visible = False
                        .Defualt_Date = Initial_Date
                        .InputLb.Text = MConvertCurrency(199061)
                    End With

                    While (theInputBox.ShowDialog = Windows.Forms.DialogResult.OK)
                        If IsNumeric(theInputBox.CB_Initial_Month.SelectedItem) And IsNumeric(theInputBox.CB_Initial_Day.SelectedItem) Then
                            LastInputDate = theInputBox.CB_Initial_Year.SelectedItem &
                                theInputBox.CB_Initial_Month.SelectedItem &
                                theInputBox.CB_Initial_Day.SelectedItem
                            Exit While
                        End If
                        Dim result As MsgBoxResult = MsgBox(MConvertCurrency(199257), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                    End While
                End If
                Dim Textinputbox = ""

                theInputBox.Close()
                With theInputBox
                    .Text = MConvertCurrency(701268)
                    .Label23.Visible = False
                    .Label24.Visible = False
                    .LbBankID.Visible = False
                    .Panel_Date.Visible = True
                    .CB_Initial_Day.Visible = False
                    .CB_Initial_Month.Visible = False
                    .CB_Initial_Year.Visible = False
                    .CB_Initial_Year.Enabled = False
                    .CBBankID.Visible = False
                    .InputTxt.Visible = True
                    If goodreceiptdatedt.Rows.Count > 0 AndAlso Not goodreceiptdatedt.Rows(0)(MConvertCurrency(8896)) Is DBNull.Value Then
                        .Defualt_Txt = goodreceiptdatedt.Rows(0)(MConvertCurrency(8896))
                    End If
                    .InputLb.Text = MConvertCurrency(216632)
                End With

                If (theInputBox.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    Textinputbox = theInputBox.InputTxt.Text

                End If
                Dim Message As String = ""
                Dim Flag As Boolean
                Dim AddRecord As Boolean
                Dim FromStoreID As Long
                If RB_Transfer.Checked Or RB_Return.Checked Then
                    ' خود کاربر با یک فروشگاه دیگر همکاری داشته است
                    If Not IsStoreWarehouse AndAlso CB_Teammate.Checked Then
                        'میخواهد یک فرم دیگر برای همکاری با یک شخص دیگر باز شود
                        TeammatePrice.Close()
                        TeammatePrice.ParentIngredientID = GoodNameTxt.Tag
                        TeammatePrice.RecieveDate = LastInputDate
                        TeammatePrice.StoreID = CBStore.SelectedValue
                        TeammatePrice.AddNumber = Quantity
Go_Throgh_Price:
                        If TeammatePrice.ShowDialog = Windows.Forms.DialogResult.OK Then
                            PriceTxt.Text = TeammatePrice.PriceTxt.Text
                            Message = TeammatePrice.Message
                        Else
                            Exit Sub
                        End If
                    Else

                        If Not IsStoreWarehouse Then
                            Dim PricesTbl As DataTable = GetConfirmedData(MConvertCurrency(180649) & CBStore.SelectedValue & MConvertCurrency(181017) &
                                If(LastInputDate = 0, Convert.ToInt64(Initial_Date) * 10000 + Initial_View, Convert.ToInt64(LastInputDate) * 10000 + Initial_View) &
                                MConvertCurrency(181128) & CBStore.SelectedValue & MConvertCurrency(701287) & CBStuffID_AddPage.SelectedValue, True, True, True, 30UI, False, True)
                            Dim sendreciever As Long = 0
                            For i As Integer = 0 To PricesTbl.Rows.Count - 1
                                If PricesTbl.Rows(i)(MConvertCurrency(167704)) IsNot DBNull.Value Then
                                    Dim recievepricerow As DataTable = GetConfirmedData(MConvertCurrency(701907) &
                                        If(LastInputDate = 0, Initial_Date, LastInputDate) &
                                        MConvertCurrency(184276) & CBStore.SelectedValue & MConvertCurrency(702863) & PricesTbl.Rows(i)(MConvertCurrency(167704)) & MConvertCurrency(184368),
                                        True, True, True, 30UI, False, True)
                                    If recievepricerow.Rows.Count > 0 AndAlso recievepricerow.Rows(0)(MConvertCurrency(52970)) IsNot DBNull.Value Then
                                        sendreciever += recievepricerow.Rows(0)(MConvertCurrency(52970)) * PricesTbl.Rows(i)(MConvertCurrency(55703))
                                    End If
                                End If
                            Next
                            PriceTxt.Text = sendreciever
                        End If
                    End If
                    If Quantity < 0 Then PriceTxt.Text = 0
                    If Not ((LastInputDate <= 0 OrElse LastInputDate = Initial_Date OrElse
                        Reduce(GoodNameTxt.Tag * 10 + If(IsStoreWarehouse, 1, 0), CBStore.SelectedValue, Math.Abs(Quantity), Message, FromStoreID, LastInputDate, 0)) AndAlso
                        Reduce(GoodNameTxt.Tag * 10 + If(IsStoreWarehouse, 1, 0), CBStore.SelectedValue, Math.Abs(Quantity), Message, FromStoreID, 0, 0)) Then
                        If Not IsStoreWarehouse AndAlso CB_Teammate.Checked AndAlso
                            MsgBox(Message & MConvertCurrency(702904), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MConvertCurrency(11931)) = MsgBoxResult.Yes Then
                            TeammatePrice.DT = TeammatePrice.DGV_Teammate.DataSource
                            GoTo Go_Throgh_Price
                        End If
                        Dim result2 As MsgBoxResult = MsgBox(Message, MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                        Exit Sub
                    End If

                    If LastInputDate = 0 Then LastInputDate = Initial_Date
                    Dim sourceTarget As String
                    Dim desTarget As String
                    If IsStoreWarehouse Then
                        sourceTarget = MConvertCurrency(702984)
                        desTarget = MConvertCurrency(88795)

                    Else
                        sourceTarget = MConvertCurrency(702949)
                        desTarget = MConvertCurrency(167704)
                    End If
                    Dim result As DialogResult = Windows.Forms.DialogResult.Yes
                    If Not (bool AndAlso Message IsNot Nothing AndAlso Message.Replace(MConvertCurrency(3402), "") <> "" AndAlso Message.Contains(MConvertCurrency(3485)) AndAlso IsNumeric(Message.Replace(MConvertCurrency(3485), "").Replace(MConvertCurrency(161194), "").Replace(MConvertCurrency(161191), ""))) Then
                        result = Windows.Forms.DialogResult.Yes
                    Else
                        result = MsgBox(MConvertCurrency(703007), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.YesNo, MConvertCurrency(703020))


                    End If
                    Dim InputTextMessage = If(Textinputbox IsNot Nothing AndAlso Textinputbox.Replace(MConvertCurrency(3402), "") <> "", MConvertCurrency(106974) & Textinputbox.Replace("'", "''") & MConvertCurrency(3647), MConvertCurrency(25895))
                    Dim Tbl As DataTable
                    If result = Windows.Forms.DialogResult.Yes Then
                        If PriceTxt.Text.Replace(MConvertCurrency(3485), "") >= 0 Then
                            Tbl = GetConfirmedData(sourceIscenter & MConvertCurrency(703045) & sourceTarget & MConvertCurrency(703070) & desTarget & MConvertCurrency(703141) & desIscenter & MConvertCurrency(703226) & Quantity & MConvertCurrency(3485) &
                                LastInputDate & MConvertCurrency(3485) & InitialView & MConvertCurrency(198482) &
                                GoodNameTxt.Tag & MConvertCurrency(3485) & CBStoreTo.SelectedValue & MConvertCurrency(3485) & PriceTxt.Text.Replace(MConvertCurrency(3485), "") & MConvertCurrency(3485) &
                                Business_MDL.UserInfo.DistributionCenter & MConvertCurrency(3485) & InputTextMessage & MConvertCurrency(13310) & lastInputDateDescription, True, True, True, 30UI, False, True)
                        Else
                            Tbl = GetConfirmedData(sourceIscenter & MConvertCurrency(703045) & sourceTarget & MConvertCurrency(703070) & desTarget & MConvertCurrency(703243) & desIscenter & MConvertCurrency(703226) & Quantity & MConvertCurrency(3485) &
                                LastInputDate & MConvertCurrency(3485) & InitialView & MConvertCurrency(198482) &
                                GoodNameTxt.Tag & MConvertCurrency(3485) & CBStoreTo.SelectedValue & MConvertCurrency(3485) &
                                Business_MDL.UserInfo.DistributionCenter & MConvertCurrency(3485) & InputTextMessage & MConvertCurrency(13310) & lastInputDateDescription, True, True, True, 30UI, False, True)

                        End If

                    Else
                        Dim bu As String() = Message.Replace(MConvertCurrency(161194), "").Replace(MConvertCurrency(161191), "").Split(","c)
                        For bdi As Integer = 0 To bu.Length - 1
                            Dim bdy As Integer = bu(bdi) \ 1000000
                            Dim bd6 As Integer = bu(bdi) Mod 1000000
                            Tbl = GetConfirmedData(sourceIscenter & MConvertCurrency(703045) & sourceTarget & MConvertCurrency(703316) & desTarget & MConvertCurrency(703141) & desIscenter & MConvertCurrency(703226) & bdy / 1000 & MConvertCurrency(3485) &
                                LastInputDate & MConvertCurrency(198482) & bd6 & MConvertCurrency(3485) &
                                CBStoreTo.SelectedValue & MConvertCurrency(703363) & bd6 & MConvertCurrency(703476) & CBStore.SelectedValue & MConvertCurrency(703503) &
                                Business_MDL.UserInfo.DistributionCenter & MConvertCurrency(3485) & InputTextMessage & MConvertCurrency(13310) & lastInputDateDescription, True, True, True, 30UI, False, True)
                            If Tbl Is Nothing OrElse Tbl.Rows.Count = 0 Then GoTo Show_Result
                            Dim returnTbl As DataTable = GetConfirmedData(sourceIscenter & MConvertCurrency(703045) & sourceTarget & MConvertCurrency(703316) & desTarget & MConvertCurrency(703508) & desIscenter & MConvertCurrency(703226) & -bdy / 1000 & MConvertCurrency(3485) &
                                LastInputDate & MConvertCurrency(198482) & bd6 & MConvertCurrency(3485) &
                                CBStore.SelectedValue & MConvertCurrency(703363) & bd6 & MConvertCurrency(703476) & CBStore.SelectedValue & MConvertCurrency(703503) &
                                Business_MDL.UserInfo.DistributionCenter & MConvertCurrency(3485) & InputTextMessage & MConvertCurrency(25078) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(4788) & lastInputDateDescription, True, True, True, 30UI, False, True)
                        Next
                        Flag = True
                        GoTo Show_Result
                    End If


                    If IsStoreWarehouse Then
                        If CBSerialize.Checked AndAlso Not Tbl Is Nothing AndAlso Tbl.Rows.Count > 0 AndAlso result = Windows.Forms.DialogResult.Yes Then
                            result = MsgBox(MConvertCurrency(703603), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MConvertCurrency(22715))
                            If result = Windows.Forms.DialogResult.Yes Then
                                SelectSN.Close()
                                Dim sndt As DataTable = GetConfirmedData(MConvertCurrency(210019) & GoodNameTxt.Tag & MConvertCurrency(210251), True, True, True, 30UI, False, True)
                                If sndt IsNot Nothing AndAlso sndt.Rows.Count > 0 Then
                                    SelectSN.Text = MConvertCurrency(209171) & sndt.Rows(0)(0) & MConvertCurrency(13310)
                                Else
                                    SelectSN.Text = MConvertCurrency(209232)
                                End If
                                SelectSN.StuffID = Tbl.Rows(0)(MConvertCurrency(88795)) * 10 + 1
                                SelectSN.IDRecieve = Tbl.Rows(0)(MConvertCurrency(237))
                                SelectSN.Number = Quantity
                                SelectSN.StuffName = GoodNameTxt.Text
                                SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                            End If
                            Flag = True
                        ElseIf Tbl IsNot Nothing Then
                            Flag = True
                        End If

                    Else

                        If CBSerialize.Checked AndAlso Not Tbl Is Nothing AndAlso Tbl.Rows.Count > 0 Then
                            Flag = True
                            result = MsgBox(MConvertCurrency(703603), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.YesNo, MConvertCurrency(22715))
                            If result = Windows.Forms.DialogResult.Yes Then
                                SelectSN.Close()
                                Dim sn As DataTable = GetConfirmedData(MConvertCurrency(208788) & GoodNameTxt.Tag & MConvertCurrency(209044), True, True, True, 30UI, False, True)
                                If sn IsNot Nothing AndAlso sn.Rows.Count > 0 Then
                                    SelectSN.Text = MConvertCurrency(210378) & sn.Rows(0)(0) & MConvertCurrency(13310)
                                Else
                                    SelectSN.Text = MConvertCurrency(209232)
                                End If
                                sn = GetConfirmedData(MConvertCurrency(703757) & Tbl.Rows(0)(MConvertCurrency(167704)) & MConvertCurrency(703476) & If(Quantity < 0, CBStoreTo.SelectedValue, CBStore.SelectedValue), True, True, True, 30UI, False, True)
                                SelectSN.StuffID = Tbl.Rows(0)(MConvertCurrency(167704)) * 10
                                SelectSN.IDRecieve = Tbl.Rows(0)(MConvertCurrency(237))
                                SelectSN.Number = Quantity
                                If sn.Rows.Count > 0 Then
                                    SelectSN.StoreID = If(Quantity < 0, CBStoreTo.SelectedValue, CBStore.SelectedValue)
                                Else
                                    SelectSN.StoreID = 0
                                End If
                                SelectSN.fromStoreID = If(Quantity < 0, CBStoreTo.SelectedValue, CBStore.SelectedValue)
                                SelectSN.toStoreID = If(Quantity < 0, CBStore.SelectedValue, CBStoreTo.SelectedValue)
                                SelectSN.StuffName = GoodNameTxt.Text
                                SelectSN.DGVSNStore.Columns(SelectSN.SelectCol.Name).Visible = False
                                SelectSN._IDRecieve = GoodReceiptID
                            End If
                        ElseIf Tbl IsNot Nothing Then
                            Flag = True
                        End If
                    End If

                    If Tbl IsNot Nothing AndAlso Tbl.Rows.Count > 0 Then
                        Dim TrackingID As Integer = GoodNameTxt.Tag * 10 + If(IsStoreWarehouse, 1, 0)
                        Dim sourceStoreID As Integer = CBStore.SelectedValue
                        Dim qty As Decimal = Quantity
                        Dim emptyID As Guid = Nothing
                        Dim receiptID As Guid = Tbl.Rows(0)(MConvertCurrency(237))
                        Dim dt As DataTable = OutputOfCenter(TrackingID,
                            sourceStoreID,
                            qty,
                            emptyID,
                            receiptID,
                            LastInputDate, 0, True, Message, Nothing)
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            If Quantity < 0 Then
                                GetConfirmedData(MConvertCurrency(703858) & sourceTarget & MConvertCurrency(703873) & Business_MDL.UserInfo.DistributionCenter & MConvertCurrency(703922) & InputTextMessage & MConvertCurrency(703953) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(3647), False, True, True, 30UI, False, True)
                            Else
                                Dim centerUpdate = GetConfirmedData(MConvertCurrency(703858) & sourceTarget & MConvertCurrency(703980) & Business_MDL.UserInfo.DistributionCenter & If(InputTextMessage = MConvertCurrency(25895), "", MConvertCurrency(703922) & InputTextMessage) & MConvertCurrency(703953) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(3647), False, True, True, 30UI, False, True)
                            End If
                            If Not GetConfirmedData(MConvertCurrency(703858) & sourceTarget & MConvertCurrency(704013) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(3647), False, True, True, 30UI, False, True) Then
                                MsgBox(Msgbox_ERR)
                            End If
                            If dt.Rows(0)(MConvertCurrency(51855)) IsNot DBNull.Value AndAlso dt.Rows(0)(MConvertCurrency(51855)) = -1 Then

                                Dim centerRollback = GetConfirmedData(MConvertCurrency(704223) & sourceTarget & MConvertCurrency(704248) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(3647), False, True, True, 30UI, False, True)
                                If dt.Rows(0)(MConvertCurrency(419)) Is DBNull.Value Then
                                    dt.Rows(0)(MConvertCurrency(419)) = MConvertCurrency(3374)
                                End If
                                MsgBox(dt.Rows(0)(MConvertCurrency(419)), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                                Exit Sub
                            End If
                            Dim asal_price_2 As Long = Math.Abs(Convert.ToInt64(If(dt.Rows(0)(MConvertCurrency(51855)) Is DBNull.Value OrElse Quantity = 0,
                                PriceTxt.Text,
                                dt.Rows(0)(MConvertCurrency(51855)) / Math.Abs(Quantity))))
                            PriceTxt.Text = asal_price_2.ToString(MConvertCurrency(11873))
                            If Quantity < 0 Then asal_price_2 = 0
                            Dim centerRefresh = GetConfirmedData(MConvertCurrency(704271), False, True, True, 30UI, False, True)
                            If Tbl.Rows.Count = 0 OrElse Tbl.Rows(0)(MConvertCurrency(237)).ToString.Replace(MConvertCurrency(9781), "").Replace(MConvertCurrency(11942), "") = "" Then
                                Dim noReceipt As MsgBoxResult = MsgBox(MConvertCurrency(705495), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                            ElseIf CBSerialize.Checked AndAlso result = Windows.Forms.DialogResult.Yes AndAlso SelectSN.ShowDialog = Windows.Forms.DialogResult.OK Then

                                AddRecord = True

                            End If
                        Else
                            If Not GetConfirmedData(MConvertCurrency(705592) & sourceTarget & MConvertCurrency(704248) & Tbl.Rows(0)(MConvertCurrency(237)).ToString & MConvertCurrency(3647), False, True, True, 30UI, False, True) Then
                                Dim center = MsgBox(MConvertCurrency(705607), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical, MConvertCurrency(3478))
                            End If
                            Exit Sub
                        End If
                    End If
                    GoodReceiptID = Nothing
                    If Tbl IsNot Nothing AndAlso Tbl.Rows.Count > 0 Then d_GoodReceiptID = Tbl.Rows(0)(MConvertCurrency(237))

                End If
Show_Result:
                If Flag Then
                    Is_center_Saved = True
                    If AddRecord Then
                        Dim ExitFromAddPage = MsgBox(MConvertCurrency(14780), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, MConvertCurrency(3726))

                    Else
                        Dim ExitFromAddPage = MsgBox(MConvertCurrency(705664), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, MConvertCurrency(3726))

                    End If
                Else
                    Dim result = MsgBox(MConvertCurrency(705735), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, MConvertCurrency(3478))
                End If
                Dim outputreceiptTBL As DataTable = GetStuffID(CBStoreTo.SelectedValue,
                                                  Nothing, GoodNameTxt.Tag)

                If outputreceiptTBL.Rows.Count > 0 AndAlso Not outputreceiptTBL.Rows(0)(MConvertCurrency(55703)) Is DBNull.Value Then
                    QuantityTxt.Text = Convert.ToDecimal(outputreceiptTBL.Rows(0)(MConvertCurrency(55703))).ToString(MConvertCurrency(163267))

                End If
                AddedQuantityTxt.Text = ""
            End If
            GoodReceiptID = Nothing
            BarcodeText.Focus()
        End Sub


    End Class
End Namespace
