' Relabels the invoice grid DGV_Facture for one invoice type, then applies that type's saved
' column visibility and order. Every header is first set from TextResources.GetText with a fixed
' resource key. A branch chosen by type then overwrites a subset of those headers, so a column
' keeps its default key unless its branch names it. Once the headers are final, per-type lists in
' GlobalSettings, read at position type - 1, decide which columns show and in what display order.
' The header pass must come first, because the visibility pass tests each column's final header
' text.
Namespace RenreNo
Partial Public Class MenuAccounting
    Inherits Form

#Region "DGV Facture Columns Visibility "
    ''' <summary>
    ''' type selects both the header branch and the GlobalSettings slot, so it must be 1 or more.
    ''' Every column referenced by name must exist in DGV_Facture: the name indexer of the column
    ''' collection returns Nothing for an unknown name, and the property assignment on that result
    ''' would then fail.
    ''' </summary>
    Private Sub DGV_Invoice_Coulmns_Visible_Setting(type As Integer)
        ' DelCol is relabelled only when resource 345571 yields a non-blank text. Otherwise its
        ' header stays as the designer or an earlier call left it, since the default pass below
        ' does not reset it.
        If Not GlobalSettings.IsNullOrBlank(TextResources.GetText(345571)) Then
            DGV_Facture.Columns(DelCol.Name).HeaderText = TextResources.GetText(345598)
        End If

        ' Default pass. It runs for every type and resets each listed header on every call, so
        ' labels that an earlier call set for another type do not carry over for these columns.
        DGV_Facture.Columns(Col_Param1.Name).HeaderText = TextResources.GetText(345609)
        DGV_Facture.Columns(Col_Param2.Name).HeaderText = TextResources.GetText(345622)
        DGV_Facture.Columns(Col_SupportStatus.Name).HeaderText = TextResources.GetText(345635)
        DGV_Facture.Columns(Col_SupportDes.Name).HeaderText = TextResources.GetText(345658)
        DGV_Facture.Columns(Col_PSP.Name).HeaderText = TextResources.GetText(345685)
        DGV_Facture.Columns(Col_POS.Name).HeaderText = TextResources.GetText(345712)
        DGV_Facture.Columns(Col_Official.Name).HeaderText = TextResources.GetText(163541)
        DGV_Facture.Columns(DocCol.Name).HeaderText = TextResources.GetText(189719)
        DGV_Facture.Columns(FactureDateCol.Name).HeaderText = TextResources.GetText(65265)
        DGV_Facture.Columns(Col_FactureDate.Name).HeaderText = TextResources.GetText(345733)
        DGV_Facture.Columns(Col_ReadyDate.Name).HeaderText = TextResources.GetText(345762)
        DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(345789)
        DGV_Facture.Columns(Col_WagesCost.Name).HeaderText = TextResources.GetText(345802)
        DGV_Facture.Columns(Col_Confirmed.Name).HeaderText = TextResources.GetText(345819)
        DGV_Facture.Columns(Col_InvoiceNumber.Name).HeaderText = TextResources.GetText(345846)
        DGV_Facture.Columns(Col_EstablishmentDate.Name).HeaderText = TextResources.GetText(345871)
        DGV_Facture.Columns(Col_EstablishmentDatePredection.Name).HeaderText = TextResources.GetText(345894)
        DGV_Facture.Columns(Col_DeliveryDate.Name).HeaderText = TextResources.GetText(345923)
        DGV_Facture.Columns(DeliveryDateCol.Name).HeaderText = TextResources.GetText(345956)
        DGV_Facture.Columns(Col_Support.Name).HeaderText = TextResources.GetText(345983)
        DGV_Facture.Columns(Col_PagerNumber.Name).HeaderText = TextResources.GetText(345998)
        DGV_Facture.Columns(Col_SaloonID.Name).HeaderText = TextResources.GetText(346013)

        DGV_Facture.Columns(ConvertCol.Name).HeaderText = TextResources.GetText(346028)
        DGV_Facture.Columns(Col_OfficialNumber.Name).HeaderText = TextResources.GetText(346043)
        DGV_Facture.Columns(ExpDatesCol.Name).HeaderText = TextResources.GetText(304601)

        DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(189982)

        DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(305614)
        DGV_Facture.Columns(StoreIDsCol.Name).HeaderText = TextResources.GetText(304500)
        DGV_Facture.Columns(Col_OverHeadCost.Name).HeaderText = TextResources.GetText(346074)
        DGV_Facture.Columns(Col_Manhour.Name).HeaderText = TextResources.GetText(346089)
        DGV_Facture.Columns(Col_SumDoc.Name).HeaderText = TextResources.GetText(346108)
        ' Col_SelFacture and the columns around it get the same keys for every type unless a
        ' branch below names them; for example, only type 16 relabels Col_SelFacture.
        DGV_Facture.Columns(Col_SelFacture.Name).HeaderText = TextResources.GetText(23879)
        DGV_Facture.Columns(LedgerIDCol.Name).HeaderText = TextResources.GetText(346127)
        DGV_Facture.Columns(MarketerShareCol.Name).HeaderText = TextResources.GetText(346158)
        DGV_Facture.Columns(MarketerCodeCol.Name).HeaderText = TextResources.GetText(346187)
        DGV_Facture.Columns(DocRegCol.Name).HeaderText = TextResources.GetText(306308)
        DGV_Facture.Columns(Col_Cancel.Name).HeaderText = TextResources.GetText(303435)
        DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(235118)

        DGV_Facture.Columns(DeliveryCol.Name).HeaderText = TextResources.GetText(179147)
        DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(345554)
        DGV_Facture.Columns(FactureTimeCol.Name).HeaderText = TextResources.GetText(144628)
        DGV_Facture.Columns(FactureNumberInYearCol.Name).HeaderText = TextResources.GetText(304008)
        DGV_Facture.Columns(FactureNumberInMonthCol.Name).HeaderText = TextResources.GetText(346208)
        DGV_Facture.Columns(RecordTimeCol.Name).HeaderText = TextResources.GetText(346227)

        DGV_Facture.Columns(PayBillCol.Name).HeaderText = TextResources.GetText(304785)

        DGV_Facture.Columns(PayBillTypeIDCol.Name).HeaderText = TextResources.GetText(137155)
        DGV_Facture.Columns(Col_Address.Name).HeaderText = TextResources.GetText(142742)
        DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(29975)
        DGV_Facture.Columns(PayCodeCol.Name).HeaderText = TextResources.GetText(346248)
        DGV_Facture.Columns(CourierCostCol.Name).HeaderText = TextResources.GetText(346269)
        DGV_Facture.Columns(Col_LogesticCode.Name).HeaderText = TextResources.GetText(346280)
        DGV_Facture.Columns(FactureNumberCol.Name).HeaderText = TextResources.GetText(346293)
        DGV_Facture.Columns(PayBillCostCol.Name).HeaderText = TextResources.GetText(346308)
        DGV_Facture.Columns(Col_ContractNumber.Name).HeaderText = TextResources.GetText(346331)

        ' Type-specific overrides. At most one branch runs, and types not listed (for example 11
        ' or 13) keep the defaults above. These lines come after the defaults, so the last
        ' assignment to a column wins. TTaxCol, DiscountCol, PPriceCol and TaxCol are set only in
        ' some branches and never in the default pass. For other types they keep the header from
        ' the designer or from the last call that set them.
        If type = 6 Or type = 1 Or type = 3 Or type = 8 Then
            ' For types 1, 3, 6 and 8, ConvertCol, the courier, logistic and tracking columns, and
            ' the ready, reserved, cancel, attachment and address columns get alternative keys.
            ' All other columns keep the defaults.
            DGV_Facture.Columns(ConvertCol.Name).HeaderText = TextResources.GetText(192101)

            DGV_Facture.Columns(CourierCostCol.Name).HeaderText = TextResources.GetText(305043)
            DGV_Facture.Columns(Col_LogesticCode.Name).HeaderText = TextResources.GetText(304957)
            DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(346354)
            DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(346377)
            DGV_Facture.Columns(Col_Cancel.Name).HeaderText = TextResources.GetText(346392)
            DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(329582)
            DGV_Facture.Columns(Col_Address.Name).HeaderText = TextResources.GetText(346405)

            DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(346418)
            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(346433)
        ElseIf type = 14 Then
            ' Type 14 relabels a larger subset. Its keys for Col_ContractNumber and
            ' FactureNumberCol match those used by types 15 and 16, although type 16 later
            ' overwrites FactureNumberCol again.
            DGV_Facture.Columns(Col_OfficialNumber.Name).HeaderText = TextResources.GetText(305773)
            DGV_Facture.Columns(Col_ContractNumber.Name).HeaderText = TextResources.GetText(305682)
            DGV_Facture.Columns(FactureNumberCol.Name).HeaderText = TextResources.GetText(98676)
            DGV_Facture.Columns(Col_DeliveryDate.Name).HeaderText = TextResources.GetText(234959)

            DGV_Facture.Columns(FactureNumberInMonthCol.Name).HeaderText = TextResources.GetText(346454)
            DGV_Facture.Columns(Col_Support.Name).HeaderText = TextResources.GetText(345445)

            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(189409)

            DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(346475)
            DGV_Facture.Columns(Col_WagesCost.Name).HeaderText = TextResources.GetText(346498)

            DGV_Facture.Columns(Col_InvoiceNumber.Name).HeaderText = TextResources.GetText(346529)
            ' Only type 14 sizes Col_InvoiceNumber to its header text. No other branch and no
            ' default line resets AutoSizeMode, so this sizing stays on the grid after later calls
            ' with other types.
            DGV_Facture.Columns(Col_InvoiceNumber.Name).AutoSizeMode = DataGridViewAutoSizeColumnMode.ColumnHeader
            DGV_Facture.Columns(Col_ReadyDate.Name).HeaderText = TextResources.GetText(235554)
            DGV_Facture.Columns(Col_POS.Name).HeaderText = TextResources.GetText(189743)
            DGV_Facture.Columns(StoreIDsCol.Name).HeaderText = TextResources.GetText(346554)
            DGV_Facture.Columns(MarketerCodeCol.Name).HeaderText = TextResources.GetText(23965)
            DGV_Facture.Columns(DocRegCol.Name).HeaderText = TextResources.GetText(346573)
            DGV_Facture.Columns(DeliveryCol.Name).HeaderText = TextResources.GetText(346592)
            ' RecordTimeCol, LedgerIDCol, DeliveryDateCol and Col_FactureDate get the same keys
            ' here as in the default pass, so these four lines leave those headers unchanged.
            DGV_Facture.Columns(RecordTimeCol.Name).HeaderText = TextResources.GetText(346227)
            DGV_Facture.Columns(LedgerIDCol.Name).HeaderText = TextResources.GetText(346127)
            DGV_Facture.Columns(DocCol.Name).HeaderText = TextResources.GetText(346607)
            DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(329582)
            DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(346354)
            DGV_Facture.Columns(DeliveryDateCol.Name).HeaderText = TextResources.GetText(345956)
            DGV_Facture.Columns(Col_FactureDate.Name).HeaderText = TextResources.GetText(345733)

        ElseIf type = 15 Then
            ' For type 15 only this subset is relabelled. Columns such as Col_WagesCost,
            ' Col_Address and Col_Attachment keep their default keys.
            DGV_Facture.Columns(Col_ContractNumber.Name).HeaderText = TextResources.GetText(305682)
            DGV_Facture.Columns(FactureNumberCol.Name).HeaderText = TextResources.GetText(98676)
            DGV_Facture.Columns(Col_Confirmed.Name).HeaderText = TextResources.GetText(196296)
            DGV_Facture.Columns(DeliveryDateCol.Name).HeaderText = TextResources.GetText(346618)
            DGV_Facture.Columns(Col_DeliveryDate.Name).HeaderText = TextResources.GetText(305355)
            ' Col_Cost takes key 346498 here, the key that type 14 assigns to Col_WagesCost
            ' instead.
            DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(346498)
            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(30020)
            DGV_Facture.Columns(FactureNumberInMonthCol.Name).HeaderText = TextResources.GetText(346639)
            DGV_Facture.Columns(FactureDateCol.Name).HeaderText = TextResources.GetText(216522)
            DGV_Facture.Columns(Col_FactureDate.Name).HeaderText = TextResources.GetText(29419)
            DGV_Facture.Columns(Col_ReadyDate.Name).HeaderText = TextResources.GetText(235554)
            DGV_Facture.Columns(Col_PagerNumber.Name).HeaderText = TextResources.GetText(346672)
            DGV_Facture.Columns(Col_OfficialNumber.Name).HeaderText = TextResources.GetText(235533)

            DGV_Facture.Columns(Col_POS.Name).HeaderText = TextResources.GetText(189743)
            DGV_Facture.Columns(Col_OverHeadCost.Name).HeaderText = TextResources.GetText(218668)
            DGV_Facture.Columns(DocRegCol.Name).HeaderText = TextResources.GetText(346573)
            DGV_Facture.Columns(DeliveryCol.Name).HeaderText = TextResources.GetText(346592)
            DGV_Facture.Columns(RecordTimeCol.Name).HeaderText = TextResources.GetText(346227)
            DGV_Facture.Columns(DocCol.Name).HeaderText = TextResources.GetText(346697)

        ElseIf type = 5 Then
            ' Type 5 reuses the ready, reserved, tracking, attachment, cancel and address keys of
            ' the types 1, 3, 6 and 8 branch. Unlike that branch, it also labels TTaxCol,
            ' DiscountCol, PPriceCol and PayBillTypeIDCol, and it leaves ConvertCol,
            ' CourierCostCol and Col_LogesticCode at their defaults.
            DGV_Facture.Columns(Col_Support.Name).HeaderText = TextResources.GetText(346708)

            DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(346418)
            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(346433)
            DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(346354)
            DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(346377)
            DGV_Facture.Columns(Col_Cancel.Name).HeaderText = TextResources.GetText(346392)
            DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(329582)
            DGV_Facture.Columns(Col_Address.Name).HeaderText = TextResources.GetText(346405)

            ' TTaxCol, DiscountCol and PPriceCol are first labelled in this branch or in the types
            ' 10, 9 and 4 branch, both with the same keys.
            DGV_Facture.Columns(TTaxCol.Name).HeaderText = TextResources.GetText(346721)
            DGV_Facture.Columns(DiscountCol.Name).HeaderText = TextResources.GetText(346748)
            DGV_Facture.Columns(PPriceCol.Name).HeaderText = TextResources.GetText(346763)
            DGV_Facture.Columns(PayBillTypeIDCol.Name).HeaderText = TextResources.GetText(346798)

            DGV_Facture.Columns(Col_Official.Name).HeaderText = TextResources.GetText(346823)

            DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(305154)

        ElseIf type = 16 Then
            ' Type 16 assigns some columns more than once, and the later line decides the result.
            ' Col_Param1 is set to 142612 and then to 346999, ending at 346999. FactureNumberCol
            ' is set to 98676 and then to 346293, which is the default key again.
            DGV_Facture.Columns(Col_ContractNumber.Name).HeaderText = TextResources.GetText(305682)
            DGV_Facture.Columns(MarketerShareCol.Name).HeaderText = TextResources.GetText(346836)

            DGV_Facture.Columns(FactureNumberCol.Name).HeaderText = TextResources.GetText(98676)
            DGV_Facture.Columns(Col_Param1.Name).HeaderText = TextResources.GetText(142612)
            DGV_Facture.Columns(Col_SaloonID.Name).HeaderText = TextResources.GetText(234028)

            DGV_Facture.Columns(Col_SupportStatus.Name).HeaderText = TextResources.GetText(346857)
            DGV_Facture.Columns(Col_PSP.Name).HeaderText = TextResources.GetText(346878)
            DGV_Facture.Columns(Col_EstablishmentDate.Name).HeaderText = TextResources.GetText(346897)
            DGV_Facture.Columns(Col_EstablishmentDatePredection.Name).HeaderText = TextResources.GetText(346906)

            DGV_Facture.Columns(Col_OfficialNumber.Name).HeaderText = TextResources.GetText(346917)
            DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(346942)
            DGV_Facture.Columns(CourierCostCol.Name).HeaderText = TextResources.GetText(346969)
            ' TaxCol is labelled only in this branch, so for every other type its header comes
            ' from the designer or the last type 16 call.
            DGV_Facture.Columns(TaxCol.Name).HeaderText = TextResources.GetText(346980)

            DGV_Facture.Columns(Col_Param1.Name).HeaderText = TextResources.GetText(346999)
            DGV_Facture.Columns(DocCol.Name).HeaderText = TextResources.GetText(346697)
            DGV_Facture.Columns(Col_SelFacture.Name).HeaderText = TextResources.GetText(347014)
            DGV_Facture.Columns(PayCodeCol.Name).HeaderText = TextResources.GetText(346248)
            DGV_Facture.Columns(DocRegCol.Name).HeaderText = TextResources.GetText(346573)

            DGV_Facture.Columns(Col_LogesticCode.Name).HeaderText = TextResources.GetText(346280)
            DGV_Facture.Columns(Col_Cancel.Name).HeaderText = TextResources.GetText(346392)
            DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(329582)
            DGV_Facture.Columns(DeliveryCol.Name).HeaderText = TextResources.GetText(346592)
            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(346433)
            DGV_Facture.Columns(FactureTimeCol.Name).HeaderText = TextResources.GetText(347031)
            ' FactureNumberInYearCol takes 98676, the key the earlier line in this branch gave
            ' FactureNumberCol before it was overwritten.
            DGV_Facture.Columns(FactureNumberInYearCol.Name).HeaderText = TextResources.GetText(98676)
            DGV_Facture.Columns(FactureNumberCol.Name).HeaderText = TextResources.GetText(346293)
            DGV_Facture.Columns(RecordTimeCol.Name).HeaderText = TextResources.GetText(346227)
            DGV_Facture.Columns(PayBillTypeIDCol.Name).HeaderText = TextResources.GetText(346798)
            DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(346377)
            DGV_Facture.Columns(Col_Address.Name).HeaderText = TextResources.GetText(346405)
            DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(346418)
            DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(347044)
            DGV_Facture.Columns(Col_InvoiceNumber.Name).HeaderText = TextResources.GetText(347071)
            DGV_Facture.Columns(StoreIDsCol.Name).HeaderText = TextResources.GetText(346554)

        ElseIf type = 10 Or type = 9 Or type = 4 Then

            ' Type 10 additionally relabels Col_SaloonID and Col_Official. Types 9 and 4 skip
            ' those two and share the remaining lines of this branch.
            If type = 10 Then
                DGV_Facture.Columns(Col_SaloonID.Name).HeaderText = TextResources.GetText(234028)

                DGV_Facture.Columns(Col_Official.Name).HeaderText = TextResources.GetText(195771)
            End If
            DGV_Facture.Columns(LedgerIDCol.Name).HeaderText = TextResources.GetText(189099)
            DGV_Facture.Columns(Col_Reserved.Name).HeaderText = TextResources.GetText(347100)
            DGV_Facture.Columns(Col_Address.Name).HeaderText = TextResources.GetText(346405)
            DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(346418)
            DGV_Facture.Columns(Col_DeliveryTrackingCode.Name).HeaderText = TextResources.GetText(346354)
            DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(346377)
            DGV_Facture.Columns(Col_Cancel.Name).HeaderText = TextResources.GetText(346392)
            DGV_Facture.Columns(CancelCol.Name).HeaderText = TextResources.GetText(329582)
            DGV_Facture.Columns(TTaxCol.Name).HeaderText = TextResources.GetText(346721)
            DGV_Facture.Columns(DiscountCol.Name).HeaderText = TextResources.GetText(346748)
            DGV_Facture.Columns(PPriceCol.Name).HeaderText = TextResources.GetText(346763)
            DGV_Facture.Columns(PayBillTypeIDCol.Name).HeaderText = TextResources.GetText(346798)

        ElseIf type = 12 Or type = 2 Or type = 7 Then
            ' Types 12, 2 and 7 share the widest override set, covering most of the date, cost,
            ' support and parameter columns. Type 7 alone also relabels ConvertCol at the end of
            ' the branch.
            DGV_Facture.Columns(Col_Ready.Name).HeaderText = TextResources.GetText(195771)
            DGV_Facture.Columns(CourierCostCol.Name).HeaderText = TextResources.GetText(102787)
            DGV_Facture.Columns(Col_OfficialNumber.Name).HeaderText = TextResources.GetText(305773)
            DGV_Facture.Columns(Col_ContractNumber.Name).HeaderText = TextResources.GetText(305682)
            DGV_Facture.Columns(LedgerIDCol.Name).HeaderText = TextResources.GetText(189099)
            DGV_Facture.Columns(Col_SumDoc.Name).HeaderText = TextResources.GetText(305302)
            DGV_Facture.Columns(Col_OverHeadCost.Name).HeaderText = TextResources.GetText(305205)
            DGV_Facture.Columns(Col_Manhour.Name).HeaderText = TextResources.GetText(347117)
            DGV_Facture.Columns(Col_FactureDate.Name).HeaderText = TextResources.GetText(216522)
            DGV_Facture.Columns(MarketerCodeCol.Name).HeaderText = TextResources.GetText(23965)
            DGV_Facture.Columns(PayBillCol.Name).HeaderText = TextResources.GetText(137420)
            DGV_Facture.Columns(Col_Attachment.Name).HeaderText = TextResources.GetText(195786)
            DGV_Facture.Columns(Col_Cost.Name).HeaderText = TextResources.GetText(305154)
            DGV_Facture.Columns(Col_WagesCost.Name).HeaderText = TextResources.GetText(305249)
            DGV_Facture.Columns(Col_Confirmed.Name).HeaderText = TextResources.GetText(189672)
            DGV_Facture.Columns(Col_Param1.Name).HeaderText = TextResources.GetText(234912)
            DGV_Facture.Columns(Col_Param2.Name).HeaderText = TextResources.GetText(306055)
            DGV_Facture.Columns(Col_SupportDes.Name).HeaderText = TextResources.GetText(306066)
            DGV_Facture.Columns(Col_Support.Name).HeaderText = TextResources.GetText(347132)
            DGV_Facture.Columns(Col_PagerNumber.Name).HeaderText = TextResources.GetText(305990)
            DGV_Facture.Columns(Col_SaloonID.Name).HeaderText = TextResources.GetText(234028)
            DGV_Facture.Columns(Col_InvoiceNumber.Name).HeaderText = TextResources.GetText(347149)
            DGV_Facture.Columns(Col_ReadyDate.Name).HeaderText = TextResources.GetText(235554)
            DGV_Facture.Columns(Col_EstablishmentDate.Name).HeaderText = TextResources.GetText(235011)
            DGV_Facture.Columns(Col_EstablishmentDatePredection.Name).HeaderText = TextResources.GetText(305526)
            DGV_Facture.Columns(Col_DeliveryDate.Name).HeaderText = TextResources.GetText(234959)
            DGV_Facture.Columns(DeliveryDateCol.Name).HeaderText = TextResources.GetText(305355)
            DGV_Facture.Columns(Col_SupportStatus.Name).HeaderText = TextResources.GetText(306089)
            DGV_Facture.Columns(Col_PSP.Name).HeaderText = TextResources.GetText(303736)
            DGV_Facture.Columns(Col_POS.Name).HeaderText = TextResources.GetText(24385)
            ' This single-line If gives only type 7 key 192101 for ConvertCol, the same key the
            ' types 1, 3, 6 and 8 branch uses. Types 12 and 2 keep the default key 346028.
            If type = 7 Then DGV_Facture.Columns(ConvertCol.Name).HeaderText = TextResources.GetText(192101)
        End If

        ' Per-type layout. If no saved column list exists for this type, visibility and display
        ' order are left exactly as they were. Example: type 14 reads slot 13 of
        ' InvoiceColumnNames, InvoiceColumnVisible and InvoiceColumnDisplayIndex. The loop treats
        ' these as parallel lists, where position n describes the same column in all three.
        If GlobalSettings.InvoiceColumnNames(type - 1) IsNot Nothing Then
            ' The loop walks every grid column, not just the relabelled ones, so any column absent
            ' from the saved name list ends up hidden.
            For i As Integer = 0 To DGV_Facture.Columns.Count - 1
                ' FindIndex returns the position of the first saved name equal to this column's
                ' Name, or -1 when none matches. If a name appears twice in the saved list, only
                ' its first entry's visibility and order are used.
                Dim index As Integer = GlobalSettings.InvoiceColumnNames(type - 1).FindIndex(Function(columnName) columnName = DGV_Facture.Columns(i).Name)
                ' A column takes its saved flag and position only when it is in the saved list and
                ' its final header does not contain the text of resource 263291. If either
                ' condition fails, the column is hidden. This check is why every header assignment
                ' above must finish before this loop.
                If index > -1 AndAlso Not DGV_Facture.Columns(i).HeaderText.Contains(TextResources.GetText(263291)) Then
                    ' The visibility list must have an entry at index, or this lookup throws.
                    DGV_Facture.Columns(i).Visible = GlobalSettings.InvoiceColumnVisible(type - 1)(index)
                    ' CInt converts the saved value. DataGridView rejects a display index outside
                    ' 0 to column count minus 1. Setting a display index also shifts the positions
                    ' of other columns, so the final order results from applying these values one
                    ' by one in ascending column order.
                    DGV_Facture.Columns(i).DisplayIndex = CInt(GlobalSettings.InvoiceColumnDisplayIndex(type - 1)(index))
                Else
                    ' The column is hidden without any change to its DisplayIndex, so it keeps the
                    ' position set by the designer or an earlier call.
                    DGV_Facture.Columns(i).Visible = False
                End If
            Next
        End If
    End Sub
#End Region
End Class
End Namespace
