Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents PricesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ExpDatesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UnitIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_CustomerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LedgerIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PayBillTypeIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PayBillCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CancelCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DeliveryCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DocCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Official As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Attachment As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Ready As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Confirmed As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Reserved As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents BuyerCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerCodeCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_LogesticCode As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_Manhour As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerShareCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents ConvertCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DocRegCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Col_Cancel As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Col_Cost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_OverHeadCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_WagesCost As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SumDoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RecordTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DeliveryDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_DeliveryDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_EstablishmentDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_EstablishmentDatePredection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_DeliveryTrackingCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_ContractNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_InvoiceNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_OfficialNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_ReadyDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_ConfirmDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_FactureDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SaloonID As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_PagerNumber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Support As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_Address As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Param1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Param2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SupportDes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_SupportStatus As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Col_POS As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Col_PSP As System.Windows.Forms.DataGridViewComboBoxColumn

    Friend WithEvents Radif_Col_Treasury As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_CustomerName_Treasury As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Col_Sel As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EditColTreasury As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents Col_Received_Treasury As DataGridViewCheckBoxColumn
    Friend WithEvents Col_DepositedAmount_Treasury As DataGridViewTextBoxColumn
End Class
End Namespace
