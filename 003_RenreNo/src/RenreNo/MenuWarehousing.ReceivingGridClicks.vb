Namespace RenreNo
Partial Public Class MenuWarehousing
    Inherits System.Windows.Forms.Form

    Private Sub DGV_CellContentClick(dgv As Global.System.Windows.Forms.DataGridView, e As Global.System.Windows.Forms.DataGridViewCellEventArgs) Handles DGVRecieveGood.CellClick, DGV_Inventory.CellClick
        Dim discountSum As Long
        If e.ColumnIndex > -1 AndAlso e.RowIndex > -1 AndAlso Not dgv.Rows(e.RowIndex).IsNewRow Then

                If dgv.Columns(e.ColumnIndex).Name = TopicCol_.Name AndAlso Not IsGood Then
                    If dgv.Rows(e.RowIndex).Cells(QuantityCol_.Name).Value Is DBNull.Value = False Then
                        Dim queryStart As String = TextStore.GetText(99805)
                        Dim storeQuery As String = queryStart & (dgv.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value * 10) + If(IsGood, 1, 0) & TextStore.GetText(251384)
                        Dim storeTable As DataTable = DBModule.ExecuteQuery(storeQuery & dgv.Rows(e.RowIndex).Cells(StoreIDIDCol_.Name).Value \ 10, True, True, True, 30UI, False, True)
                        If storeTable IsNot Nothing AndAlso storeTable.Rows.Count > 0 Then
                            My.Forms.SelectSN.Close()


                            Dim nameQuery As String = TextStore.GetText(208788)
                            Dim nameTable As DataTable = DBModule.ExecuteQuery(nameQuery & dgv.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value & TextStore.GetText(209044), True, True, True, 30UI, False, True)
                            If nameTable IsNot Nothing AndAlso nameTable.Rows.Count > 0 Then
                                My.Forms.SelectSN.Text = TextStore.GetText(210378) & nameTable.Rows(0)(0) & TextStore.GetText(13310)
                            Else
                                My.Forms.SelectSN.Text = TextStore.GetText(209232)
                            End If

                            My.Forms.SelectSN.StuffID = dgv.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value * 10 + If(IsGood, 1, 0)
                            My.Forms.SelectSN.IDRecieve = Nothing
                            My.Forms.SelectSN.Number = Nothing
                            My.Forms.SelectSN.StoreID = dgv.Rows(e.RowIndex).Cells(StoreIDIDCol_.Name).Value \ 10
                            My.Forms.SelectSN.toStoreID = Nothing
                            My.Forms.SelectSN.StuffName = dgv.Rows(e.RowIndex).Cells(TopicCol_.Name).FormattedValue
                            My.Forms.SelectSN.DGVSNStore.Columns(My.Forms.SelectSN.SelectCol.Name).Visible = False
                            My.Forms.SelectSN.DGVSNStore.ReadOnly = True
                            My.Forms.SelectSN.SaveButt.Visible = False
                            My.Forms.SelectSN.SaveButt.Enabled = False

                            Dim result As Windows.Forms.DialogResult = My.Forms.SelectSN.ShowDialog()

                        End If
                    End If

                ElseIf dgv.Columns(e.ColumnIndex).Name = DelCol.Name Then

                    Dim deleteQuery As String = TextStore.GetText(760883)
                    Dim deleteTable As DataTable = DBModule.ExecuteQuery(deleteQuery & dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString & TextStore.GetText(3647), True, True, True, 30UI, False, True)

                    If deleteTable.Rows.Count > 0 Then
                        dgv.Rows.Remove(dgv.Rows(e.RowIndex))

                    End If
                ElseIf dgv.Columns(e.ColumnIndex).Name = Col_Return.Name Then


                    RB_Transfer.Checked = True

                    System.Windows.Forms.Application.DoEvents()
                    If IsGood Then
                        RBGood.Checked = IsGood

                    Else
                        RBIngredient.Checked = True

                    End If

                    With dgv.Rows(e.RowIndex)
                        If .Cells(QuantityCol.Name).Value < 0 Then
                            Dim answer As MsgBoxResult = MsgBox(TextStore.GetText(761217), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(11931))
                            Exit Sub

                        End If
                        If dgv.Rows(e.RowIndex).Cells(FromStoreIDCol.Name).Value Is DBNull.Value Then
                            Dim answer As MsgBoxResult = MsgBox(TextStore.GetText(761286), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(11931))
                            Exit Sub

                        End If

                        CBStoreTo.SelectedValue = dgv.Rows(e.RowIndex).Cells(FromStoreIDCol.Name).Value

                        Dim storeRows() As DataRow = StoresTable.Select(TextStore.GetText(215980) & dgv.Rows(e.RowIndex).Cells(StoreTopic_Col.Name).Value.ToString.Replace("'", "''") & TextStore.GetText(3647))
                        CBStore.SelectedValue = storeRows(0)(TextStore.GetText(89136))
                        System.Windows.Forms.Application.DoEvents()

                        Me.ReturnRecieveID = dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value
                        CBStuffID_AddPage.SelectedValue = dgv.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value
                        AddedQuantityTxt.Text = dgv.Rows(e.RowIndex).Cells(QuantityCol.Name).Value
                        If AddedQuantityTxt.Text < 0 Then
                            AddedQuantityTxt.Text = -AddedQuantityTxt.Text
                        End If
                        TabControl1.SelectedTab = TabRecieveGood

                        Add_Butt_Click(Add_Butt, Nothing)
                    End With
                ElseIf dgv.Columns(e.ColumnIndex).Name = TimeCol.Name Or dgv.Columns(e.ColumnIndex).Name = SNCol.Name Then

                    Dim serialQuery As String = TextStore.GetText(761327)
                    Dim serialTable As DataTable = DBModule.ExecuteQuery(serialQuery & dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString & TextStore.GetText(3647), True, True, True, 30UI, False, True)

                    If serialTable.Rows.Count > 0 Then
                        Dim serialText As String = ""
                        Dim totalPrice As Int64, totalRow As DataRow
                        For i As Integer = 0 To serialTable.Rows.Count - 1
                            If i > 0 Then
                                serialText &= TextStore.GetText(61103)
                            End If
                            serialText &= serialTable.Rows(i)(TextStore.GetText(10565)) & TextStore.GetText(3402) & TextStore.GetText(120148) & Convert.ToDecimal((serialTable.Rows(i)(TextStore.GetText(55703)) * 1)).ToString(TextStore.GetText(163267)) & TextStore.GetText(13310)
                            totalPrice += (serialTable.Rows(i)(TextStore.GetText(55703)) * serialTable.Rows(i)(TextStore.GetText(51855)))
                        Next
                        totalRow = serialTable.NewRow
                        totalRow(TextStore.GetText(10565)) = TextStore.GetText(163386)
                        totalRow(TextStore.GetText(51855)) = totalPrice
                        serialTable.Rows.Add(totalRow)



                        My.Forms.SNList.Close()
                        My.Forms.SNList.DGVStore.DataSource = serialTable

                        Dim result As Windows.Forms.DialogResult = My.Forms.SNList.ShowDialog()

                    End If
                ElseIf dgv.Columns(e.ColumnIndex).Name = Col_StatusID.Name Then

                ElseIf dgv.Columns(e.ColumnIndex).Name = Col_SelectedBespokenIDs.Name Then
                    My.Forms.SelectItem.Close()
                    My.Forms.SelectItem.theFormType = SelectItem.FormType.Bespoken
                    If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is DBNull.Value AndAlso Not PublicModule.HasAccess(TextStore.GetText(256898)) Then
                        Dim answer As MsgBoxResult = MsgBox(TextStore.GetText(256917), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(11931))

                    Else
                        If dgv.Rows(e.RowIndex).Cells(Col_CustomerName.Name).Value Is DBNull.Value Then
                            MsgBox(TextStore.GetText(761705), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(11931))

                        ElseIf dgv.Rows(e.RowIndex).Cells(QuantityCol.Name).Value < 0 Then

                            MsgBox(TextStore.GetText(761788), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(11931))

                        Else
                            If dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value IsNot DBNull.Value Then
                                My.Forms.SelectItem.IDs = dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If
                            If Not PublicModule.HasAccess(TextStore.GetText(256898)) Or dgv.Rows(e.RowIndex).Cells(Col_StatusID.Name).Value IsNot DBNull.Value Then
                                My.Forms.SelectItem.TypeID = -1
                            Else

                                If dgv.Rows(e.RowIndex).Cells(Col_TypeID.Name).Value IsNot DBNull.Value Then
                                    My.Forms.SelectItem.TypeID = dgv.Rows(e.RowIndex).Cells(Col_TypeID.Name).Value
                                End If

                            End If
                            My.Forms.SelectItem.theFormType = SelectItem.FormType.Bespoken
                            Select Case My.Forms.SelectItem.ShowDialog()
                                Case Windows.Forms.DialogResult.OK

                                    If My.Forms.SelectItem.IDs Is Nothing OrElse My.Forms.SelectItem.IDs.Length = 0 Then

                                        dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = DBNull.Value
                                    Else
                                        dgv.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = My.Forms.SelectItem.IDs
                                    End If
                                    If My.Forms.SelectItem.IDs IsNot Nothing AndAlso My.Forms.SelectItem.IDs.Length <> 0 Then
                                        Dim hex As New System.Text.StringBuilder(My.Forms.SelectItem.IDs.Length * 2)
                                        For Each b As Byte In My.Forms.SelectItem.IDs
                                            hex.AppendFormat(TextStore.GetText(261809), b)
                                        Next
                                        If DBModule.ExecuteQuery(TextStore.GetText(761871) & hex.ToString.Replace(TextStore.GetText(161194), "").Replace(TextStore.GetText(161191), "") & TextStore.GetText(704248) & dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString & TextStore.GetText(3647), False, True, True, 30UI, False, True) Then
                                            MsgBox(TextStore.GetText(14780), MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                                        Else
                                            MsgBox(TextStore.GetText(100009), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                                        End If
                                    Else
                                        If DBModule.ExecuteQuery(TextStore.GetText(761958) & dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString & TextStore.GetText(3647), False, True, True, 30UI, False, True) Then
                                            MsgBox(TextStore.GetText(14780), MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                                        Else
                                            MsgBox(TextStore.GetText(100009), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                                        End If
                                    End If
                            End Select

                        End If
                    End If

                ElseIf dgv.Columns(e.ColumnIndex).Name = DateCol.Name Then
                    My.Forms.SelectedFacture.Close()
                    My.Forms.SelectedFacture.Widths = Widths
                    My.Forms.SelectedFacture.Convert_Facture = True
                    My.Forms.SelectedFacture.Convert_Detail = False
                    My.Forms.SelectedFacture.Butt_SaveFacture.Visible = False

                    PublicModule.CurrentFacture = Nothing
                    If dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value Is Nothing OrElse dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value Is DBNull.Value OrElse dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString.Replace(TextStore.GetText(9781), "").Replace(TextStore.GetText(11942), "") = "" Then Exit Sub
                    Dim factureTable As DataTable = DBModule.ExecuteQuery(TextStore.GetText(762071) & dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString & TextStore.GetText(3647), True, True, True, 30UI, False, True)
                    Dim Typ As DBModule.FacrotTypes = DBModule.FacrotTypes.DetailSell

                    If factureTable.Rows.Count > 0 Then
                        With PublicModule.CurrentFacture
                            .FactoreTypeID = If(factureTable.Rows(0).Item(TextStore.GetText(51832)) Is DBNull.Value, 0, factureTable.Rows(0).Item(TextStore.GetText(51832)))
                            If factureTable.Rows(0)(TextStore.GetText(144521)) > 0 Then
                                If factureTable.Rows(0)(TextStore.GetText(51832)) = DBModule.FactureKinds.SellFacture Then
                                    Typ = DBModule.FacrotTypes.PayedFactureSell
                                ElseIf factureTable.Rows(0)(TextStore.GetText(51832)) = DBModule.FactureKinds.PreFacture Then
                                    Typ = DBModule.FacrotTypes.ConvertPreFacture
                                    If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                        Typ = DBModule.FacrotTypes.PayedFactureSell
                                    Else
                                        Typ = DBModule.FacrotTypes.ConvertPay
                                    End If
                                ElseIf factureTable.Rows(0)(TextStore.GetText(51832)) = DBModule.FactureKinds.SendedFacture Then
                                    If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                        Typ = DBModule.FacrotTypes.SellFacture
                                    Else
                                        Typ = DBModule.FacrotTypes.SendDetailPay
                                    End If
                                Else
                                    If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                        Typ = DBModule.FacrotTypes.ConvertPay
                                    Else
                                        Typ = DBModule.FacrotTypes.RefoundPreFacture
                                    End If
                                End If
                            Else
                                If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                    Typ = DBModule.FacrotTypes.SendDetailPay
                                Else
                                    Typ = DBModule.FacrotTypes.SellFacture
                                End If
                            End If
                        End With
                    Else
                        factureTable = DBModule.ExecuteQuery(TextStore.GetText(419378) & dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString & TextStore.GetText(3647), True, True, True, 30UI, False, True)
                        If factureTable.Rows.Count > 0 Then
                            If factureTable.Rows(0)(TextStore.GetText(419670)) > 0 Then
                                If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                    Typ = DBModule.FacrotTypes.DetailSell
                                Else
                                    Typ = DBModule.FacrotTypes.SendFacture
                                End If

                            Else
                                If factureTable.Rows(0)(TextStore.GetText(148855)) IsNot DBNull.Value AndAlso factureTable.Rows(0)(TextStore.GetText(148855)) Then
                                    Typ = DBModule.FacrotTypes.SendDetailInventoryAdd
                                Else
                                    Typ = DBModule.FacrotTypes.RefoundSend
                                End If
                            End If
                        Else
                            factureTable = DBModule.ExecuteQuery(TextStore.GetText(419699) & dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value.ToString & TextStore.GetText(3647), True, True, True, 30UI, False, True)
                            If factureTable.Rows.Count > 0 Then


                                Typ = DBModule.FacrotTypes.AllFactureSell

                            Else
                                Exit Sub
                            End If
                        End If
                    End If
                    factureTable = DBModule.GetFacture(dgv.Rows(e.RowIndex).Cells(FactureID_Col.Name).Value, 0, 0, 0, 0, Typ, 0)
                    PublicModule.CurrentFacture.FactoreType = Typ
                    My.Forms.SelectedFacture.FactoreTypeID = Typ
                    If factureTable.Rows.Count > 0 Then
                        My.Forms.SelectedFacture.ro = factureTable.Rows(0)

                        If dgv.Rows(e.RowIndex).Cells(Col_Status.Name).Value IsNot DBNull.Value Then My.Forms.SelectedFacture.SaloonID = dgv.Rows(e.RowIndex).Cells(Col_Status.Name).Value
                        Dim detailTable As DataTable = PublicModule.ToDataTable(PublicModule.GetFactureDetails(My.Forms.SelectedFacture.ro).ToArray)
                        For Each detailRow As DataRow In detailTable.Rows
                            If detailRow.RowState = DataRowState.Deleted Or detailRow.RowState = DataRowState.Detached Then
                                Continue For
                            End If
                            Dim rowDiscount As Integer = ((detailRow(TextStore.GetText(51855)) * detailRow(TextStore.GetText(51866))) * detailRow(TextStore.GetText(18379))) / 100
                            discountSum += rowDiscount
                        Next

                        PublicModule.CurrentFacture.Payments = New Payment() {Nothing}
                        If factureTable.Columns.Contains(TextStore.GetText(148426)) AndAlso factureTable.Rows(0)(TextStore.GetText(148426)) IsNot Nothing AndAlso factureTable.Rows(0)(TextStore.GetText(148426)) IsNot DBNull.Value Then
                            Dim payments As New List(Of Payment)
                            For Each paymentText As String In factureTable.Rows(0)(TextStore.GetText(148426)).ToString.Split(","c)
                                Dim pay As New Payment
                                pay.PayBillTypeID = paymentText.Split(":"c)(0)
                                pay.Amount = paymentText.Split(":"c)(1)
                                pay.RRN = paymentText.Split(":"c)(2)
                                pay.AccountID = paymentText.Split(":"c)(3)
                                If paymentText.Split(":"c).Length > 4 AndAlso paymentText.Split(":"c)(4) <> "" Then
                                    pay.DueDate = paymentText.Split(":"c)(4)
                                End If
                                If paymentText.Split(":"c).Length > 5 AndAlso paymentText.Split(":"c)(5) <> "" Then
                                    pay.Description = paymentText.Split(":"c)(5)
                                End If
                                If paymentText.Split(":"c).Length > 6 AndAlso paymentText.Split(":"c)(6) <> "" Then
                                    pay.PayTypeID = paymentText.Split(":"c)(6)
                                End If

                                payments.Add(pay)
                            Next
                            PublicModule.CurrentFacture.Payments = payments.ToArray
                        End If
                        Dim accountTable As New DataTable
                        If PublicModule.Accounts IsNot Nothing Then
                            Dim detailAccounts() As PublicModule.AccountInfo = PublicModule.Accounts.ToList.FindAll(Function(co As PublicModule.AccountInfo) (PublicModule.CurrentFacture.AccountGroupID = co.GroupID) And (co.Code Like GetPattern(50932))).ToArray
                            Dim topicColumn As DataColumn = accountTable.Columns.Add(TextStore.GetText(10565))
                            accountTable.Columns.Add(TextStore.GetText(237), GetType(Integer))
                            For i As Integer = 0 To detailAccounts.Length - 1
                                Dim row As DataRow = accountTable.NewRow()
                                row(TextStore.GetText(10565)) = detailAccounts(i).Topic
                                row(TextStore.GetText(237)) = detailAccounts(i).ID
                                accountTable.Rows.Add(row)
                            Next
                            My.Forms.SelectedFacture.CBDetailAccountFacture.DisplayMember = TextStore.GetText(10565)
                            My.Forms.SelectedFacture.CBDetailAccountFacture.ValueMember = TextStore.GetText(237)
                            My.Forms.SelectedFacture.CBDetailAccountFacture.DataSource = accountTable
                        End If
                        My.Forms.SelectedFacture.CBDetailAccountFacture.SelectedValue = DBNull.Value
                        My.Forms.SelectedFacture.CBDetailAccountFacture.Enabled = False

                        accountTable = DBModule.ExecuteQuery(TextStore.GetText(416666) & factureTable.Rows(0).Item(CustomerNameCol.DataPropertyName).ToString.Replace("'", "''") & TextStore.GetText(3647), True, True, True, 30UI, False, True)
                        If factureTable.Rows(0).Item(Col_DeliveryDate.DataPropertyName) IsNot DBNull.Value Then
                            My.Forms.SelectedFacture.Txt_SendDatePredection.Text = CInt(factureTable.Rows(0).Item(Col_DeliveryDate.DataPropertyName)).ToString(TextStore.GetText(8171))
                        Else
                            My.Forms.SelectedFacture.Txt_SendDatePredection.Text = Nothing
                        End If
                        If factureTable.Rows(0).Item(Col_EstablishmentDate.DataPropertyName) IsNot DBNull.Value Then
                            My.Forms.SelectedFacture.Txt_EstablishmentDate.Text = CInt(factureTable.Rows(0).Item(Col_EstablishmentDate.DataPropertyName)).ToString(TextStore.GetText(8171))
                        Else
                            My.Forms.SelectedFacture.Txt_EstablishmentDate.Text = Nothing
                        End If
                        If factureTable.Rows(0).Item(Col_EstablishmentDatePredection.DataPropertyName) IsNot DBNull.Value Then
                            My.Forms.SelectedFacture.Txt_EstablishmentDatePredection.Text = CInt(factureTable.Rows(0).Item(Col_EstablishmentDatePredection.DataPropertyName)).ToString(TextStore.GetText(8171))
                        Else
                            My.Forms.SelectedFacture.Txt_EstablishmentDatePredection.Text = Nothing
                        End If
                        If factureTable.Rows(0).Item(FactureDateCol_.DataPropertyName) IsNot DBNull.Value Then My.Forms.SelectedFacture.FactureDate = factureTable.Rows(0).Item(FactureDateCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(CourierCostCol_.DataPropertyName) IsNot DBNull.Value Then My.Forms.SelectedFacture.CourierTxt.Text = CInt(factureTable.Rows(0).Item(CourierCostCol_.DataPropertyName)).ToString(TextStore.GetText(11873))
                        If factureTable.Rows(0).Item(DescriptionCol_.DataPropertyName) IsNot DBNull.Value Then My.Forms.SelectedFacture.DesTxt.Text = factureTable.Rows(0).Item(DescriptionCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(MarketerShareCol_.DataPropertyName) IsNot DBNull.Value Then PublicModule.CurrentFacture.CPID = factureTable.Rows(0).Item(MarketerShareCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(MarketerCodeCol_.DataPropertyName) IsNot DBNull.Value Then PublicModule.CurrentFacture.Cxaid = factureTable.Rows(0).Item(MarketerCodeCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(CostCenterCol_.DataPropertyName) IsNot DBNull.Value Then PublicModule.CurrentFacture.ContractTyp = factureTable.Rows(0).Item(CostCenterCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(BuyerCodeCol_.DataPropertyName) IsNot DBNull.Value Then PublicModule.CurrentFacture.EstablishmentBranchID = factureTable.Rows(0).Item(BuyerCodeCol_.DataPropertyName)
                        If factureTable.Rows(0).Item(Col_ConsumerCode.DataPropertyName) IsNot DBNull.Value Then PublicModule.CurrentFacture.ConsumerCode = factureTable.Rows(0).Item(Col_ConsumerCode.DataPropertyName)
                        With My.Forms
                            .SelectedFacture.CustomerCode = If(accountTable.Rows.Count > 0, accountTable.Rows(0)(TextStore.GetText(21675)), 0)
                        End With
                        If factureTable.Rows(0).Item(DiscountCol_.DataPropertyName) IsNot DBNull.Value Then
                            My.Forms.SelectedFacture.TDiscountTxt.Text = CInt(factureTable.Rows(0).Item(DiscountCol_.DataPropertyName) - discountSum).ToString(TextStore.GetText(11873))
                        Else
                            My.Forms.SelectedFacture.TDiscountTxt.Text = discountSum
                        End If
                        If My.Forms.SelectedFacture.FactoreTypeID = 12 Then
                            If factureTable.Rows(0).Item(MarketerShareCol_.DataPropertyName) Is DBNull.Value Then
                                My.Forms.SelectedFacture.TTaxTxt.Text = 0
                            Else
                                My.Forms.SelectedFacture.TTaxTxt.Text = CInt(factureTable.Rows(0).Item(MarketerShareCol_.DataPropertyName)).ToString(TextStore.GetText(11873))
                            End If
                        Else
                            If factureTable.Rows(0).Item(TaxCol_.DataPropertyName) IsNot DBNull.Value Then
                                My.Forms.SelectedFacture.TTaxTxt.Text = CInt(factureTable.Rows(0)(TaxCol_.DataPropertyName)).ToString(TextStore.GetText(11873))
                            Else
                                My.Forms.SelectedFacture.TTaxTxt.Text = 0
                            End If
                        End If

                        If My.Forms.SelectedFacture.TDiscountTxt.Text = "" Then My.Forms.SelectedFacture.TDiscountTxt.Text = 0

                        If My.Forms.SelectedFacture.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                            Widths = My.Forms.SelectedFacture.Widths
                        End If
                    End If

                ElseIf dgv.Columns(e.ColumnIndex).Name = TopicCol.Name AndAlso Not IsGood Then
                    If dgv.Rows(e.RowIndex).Cells(QuantityCol.Name).Value IsNot DBNull.Value AndAlso dgv.Rows(e.RowIndex).Cells(QuantityCol.Name).Value <> 0 Then
                        Dim stuffTable As DataTable = GetStuffID(CInt(CBStoreReport.SelectedValue), "", CInt(dgv.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value))
                        If stuffTable IsNot Nothing AndAlso stuffTable.Rows.Count > 0 AndAlso stuffTable.Rows(0)(TextStore.GetText(208769)) IsNot DBNull.Value AndAlso CBool(stuffTable.Rows(0)(TextStore.GetText(208769))) AndAlso dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value IsNot DBNull.Value AndAlso Not IsNumeric(dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString) Then
                            My.Forms.SelectSN.Close()
                            My.Forms.SelectSN.StuffID = dgv.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value * 10 + If(IsGood, 1, 0)
                            My.Forms.SelectSN.IDRecieve = dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value
                            My.Forms.SelectSN.StoreID = 0
                            My.Forms.SelectSN.fromStoreID = If(dgv.Rows(e.RowIndex).Cells(FromStoreIDCol.Name).Value IsNot DBNull.Value, dgv.Rows(e.RowIndex).Cells(FromStoreIDCol.Name).Value, 0)
                            My.Forms.SelectSN.toStoreID = dgv.Rows(e.RowIndex).Cells(ToStoreIDCol.Name).Value
                            My.Forms.SelectSN.Number = dgv.Rows(e.RowIndex).Cells(QuantityCol.Name).Value
                            If My.Forms.SelectSN.Number < 0 Then My.Forms.SelectSN._Exit = True
                            My.Forms.SelectSN.StuffName = dgv.Rows(e.RowIndex).Cells(TopicCol.Name).FormattedValue
                            My.Forms.SelectSN.DGVSNStore.Columns(My.Forms.SelectSN.SelectCol.Name).Visible = False
                            Dim nameTable As DataTable
                            If IsGood Then
                                nameTable = DBModule.ExecuteQuery(TextStore.GetText(210019) & dgv.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value & TextStore.GetText(210251), True, True, True, 30UI, False, True)
                            Else
                                nameTable = DBModule.ExecuteQuery(TextStore.GetText(208788) & dgv.Rows(e.RowIndex).Cells(IngredientIDCol.Name).Value & TextStore.GetText(209044), True, True, True, 30UI, False, True)
                            End If
                            If nameTable IsNot Nothing AndAlso nameTable.Rows.Count > 0 Then
                                My.Forms.SelectSN.Text = TextStore.GetText(209171) & nameTable.Rows(0)(0) & TextStore.GetText(13310)
                            Else
                                My.Forms.SelectSN.Text = TextStore.GetText(209232)
                            End If
                            If dgv.Rows(e.RowIndex).Cells(IDCol.Name).Value.ToString.Replace(TextStore.GetText(9781), "").Replace(TextStore.GetText(11942), "") = "" Then
                                MsgBox(TextStore.GetText(705495), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3478))
                            ElseIf My.Forms.SelectSN.ShowDialog() = Windows.Forms.DialogResult.OK Then
                                Dim answer As MsgBoxResult = MsgBox(TextStore.GetText(99994), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                                Search_Click(Search, Nothing)
                            End If
                        End If
                    End If

                ElseIf dgv.Columns(e.ColumnIndex).Name = Col_Delivery.Name Then
                    Dim deliveryQuery As String = TextStore.GetText(762357)
                    If DBModule.ExecuteQuery(deliveryQuery & DGV_Inventory.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value & TextStore.GetText(762635) & DBModule.FromDate & TextStore.GetText(762997) & PublicModule.CurrentUser.ID & TextStore.GetText(763287) & DBModule.ToDate & TextStore.GetText(221145) & DBModule.FromDate & TextStore.GetText(763316) & DGV_Inventory.Rows(e.RowIndex).Cells(GoodIDCol_.Name).Value & TextStore.GetText(763397), False, True, True, 30UI, False, True) Then
                        MsgBox(TextStore.GetText(99994), MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3726))
                    Else
                        MsgBox(TextStore.GetText(100009), MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.MsgBoxRight Or MsgBoxStyle.MsgBoxRtlReading, TextStore.GetText(3478))
                    End If
                ElseIf dgv.Columns(e.ColumnIndex).Name = DesCol.Name Then
                    My.Forms.PrintText.Close()
                    My.Forms.PrintText.Text = TextStore.GetText(8919)

                    My.Forms.PrintText.CBNotShow.Visible = False
                    If DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value Is DBNull.Value = False Then
                        My.Forms.PrintText.TitleTxt.Text = DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value
                    End If

                    My.Forms.PrintText.TitleTxt.ReadOnly = True
                    My.Forms.PrintText.TitleTxt.Size = New System.Drawing.Size(My.Forms.PrintText.TitleTxt.Width, My.Forms.PrintText.TitleTxt.Height * 5)
                    My.Forms.PrintText.TitleCenterTxt_.Visible = False
                    My.Forms.PrintText.TitleRightTxt_.Visible = False
                    My.Forms.PrintText.TitleLeftTxt_.Visible = False
                    My.Forms.PrintText.FooterCenterTxt.Visible = False
                    My.Forms.PrintText.FooterRightTxt.Visible = False
                    My.Forms.PrintText.FooterLeftTxt.Visible = False
                    My.Forms.PrintText.FooterTxt.Visible = True
                    My.Forms.PrintText.FooterTxt.RightToLeft = RightToLeft.Yes
                    My.Forms.PrintText.FooterTxt.TextAlign = HorizontalAlignment.Left
                    My.Forms.PrintText.FooterTxt.MaxLength = 10000
                    My.Forms.PrintText.Type = PrintText.Input_Type.Description
                    If My.Forms.PrintText.ShowDialog() = Windows.Forms.DialogResult.OK Then
                        DGVRecieveGood.Rows(e.RowIndex).Cells(DesCol.Name).Value = If(My.Forms.PrintText.TitleTxt.Text Is Nothing OrElse My.Forms.PrintText.TitleTxt.Text.Replace(TextStore.GetText(3402), "") = "", "", My.Forms.PrintText.TitleTxt.Text & TextStore.GetText(61103)) & PublicModule.CurrentUser.UserName & TextStore.GetText(120148) & DBModule.FromDate.ToString(TextStore.GetText(8171)) & TextStore.GetText(11942) & DBModule.ToDate.ToString(TextStore.GetText(223074)) & TextStore.GetText(223085) & My.Forms.PrintText.FooterTxt.Text
                        Save.Focus()
                        System.Windows.Forms.Application.DoEvents()
                        SaveRowInvoice(Save, Nothing)

                    End If

                ElseIf dgv.Columns(e.ColumnIndex).Name = Col_SN_Inventory.Name Then
                    CBSN.Checked = True
                    SpecificGood.Checked = True
                    SerialTxt.Text = DGV_Inventory.Rows(e.RowIndex).Cells(Col_SN_Inventory.Name).Value
                    If CBStoreReport.SelectedValue > 0 AndAlso CBStoreReport.SelectedValue <> CBStoreInventory.SelectedValue Then CBStoreReport.SelectedValue = CBStoreInventory.SelectedValue
                    TabControl1.SelectedTab = TabReport
                    Search_Click(Search, Nothing)

                ElseIf dgv.Columns(e.ColumnIndex).Name = TopicCol_.Name AndAlso DGV_Inventory.Rows(e.RowIndex).Cells(Col_SN_Inventory.Name).Value IsNot DBNull.Value Then
                    CBSN.Checked = False
                    SpecificGood.Checked = True
                    SerialTxt.Text = DGV_Inventory.Rows(e.RowIndex).Cells(Col_SN_Inventory.Name).Value
                    If CBStoreReport.SelectedValue > 0 AndAlso CBStoreReport.SelectedValue <> CBStoreInventory.SelectedValue Then CBStoreReport.SelectedValue = CBStoreInventory.SelectedValue
                    TabControl1.SelectedTab = TabReport
                    Search_Click(Search, Nothing)
                End If

        End If

    End Sub

End Class
End Namespace
