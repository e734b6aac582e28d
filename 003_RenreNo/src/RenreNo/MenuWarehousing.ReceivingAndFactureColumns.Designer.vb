Namespace RenreNo
    Partial Class MenuWarehousing
        Inherits System.Windows.Forms.Form

        Friend WithEvents MinValCol As DataGridViewTextBoxColumn
        Friend WithEvents Col_OrderPoint As DataGridViewTextBoxColumn
        Friend WithEvents Col_Delivery As DataGridViewButtonColumn
        Friend WithEvents Col_SN_Inventory As DataGridViewTextBoxColumn
        Friend WithEvents Col_ShelfCode As DataGridViewTextBoxColumn
        Friend WithEvents IDCol As DataGridViewTextBoxColumn
        Friend WithEvents FactureID_Col As DataGridViewTextBoxColumn
        Friend WithEvents IngredientIDCol As DataGridViewTextBoxColumn
        Friend WithEvents TopicCol As DataGridViewTextBoxColumn
        Friend WithEvents Col_toTopic As DataGridViewTextBoxColumn
        Friend WithEvents fromStoreTopic_Col As DataGridViewTextBoxColumn
        Friend WithEvents StoreTopic_Col As DataGridViewTextBoxColumn
        Friend WithEvents toStoreTopic_Col As DataGridViewTextBoxColumn
        Friend WithEvents QuantityCol As DataGridViewTextBoxColumn
        Friend WithEvents DateCol As DataGridViewTextBoxColumn
        Friend WithEvents TimeCol As DataGridViewTextBoxColumn
        Friend WithEvents PriceCol As DataGridViewTextBoxColumn
        Friend WithEvents NewPriceCol As DataGridViewTextBoxColumn
        Friend WithEvents FromStoreIDCol As DataGridViewTextBoxColumn
        Friend WithEvents StoreCol As DataGridViewTextBoxColumn
        Friend WithEvents ToStoreIDCol As DataGridViewTextBoxColumn
        Friend WithEvents PersonalIDCol As DataGridViewTextBoxColumn
        Friend WithEvents SNCol As DataGridViewTextBoxColumn
        Friend WithEvents Col_ChildSNs As DataGridViewTextBoxColumn
        Friend WithEvents Col_LastStoreID As DataGridViewTextBoxColumn
        Friend WithEvents Col_LastID As DataGridViewTextBoxColumn
        Friend WithEvents DelCol As DataGridViewButtonColumn
        Friend WithEvents Col_Return As DataGridViewButtonColumn
        Friend WithEvents DesCol As DataGridViewTextBoxColumn
        Friend WithEvents Col_Priority_ As DataGridViewTextBoxColumn
        Friend WithEvents Col_StatusID As DataGridViewComboBoxColumn
        Friend WithEvents Col_UserID As DataGridViewComboBoxColumn
        Friend WithEvents Col_SendPredictionDate As DataGridViewTextBoxColumn
        Friend WithEvents Col_Guarantee As DataGridViewCheckBoxColumn
        Friend WithEvents Col_CustomerName As DataGridViewTextBoxColumn
        Friend WithEvents Col_ConsumerName As DataGridViewTextBoxColumn
        Friend WithEvents Col_Des_Facture As DataGridViewTextBoxColumn
        Friend WithEvents Col_Status As DataGridViewComboBoxColumn
        Friend WithEvents Col_ConsumerCode As DataGridViewTextBoxColumn
        Friend WithEvents Col_SelectedBespokenIDs As DataGridViewButtonColumn
        Friend WithEvents Col_TypeID As DataGridViewTextBoxColumn
        Friend WithEvents Col_LastUpdate As DataGridViewTextBoxColumn
        Friend WithEvents CB_SNable As CheckBox
        Friend WithEvents FactureNumberCol_ As DataGridViewTextBoxColumn
        Friend WithEvents FactureNumberInMonthCol As DataGridViewTextBoxColumn
        Friend WithEvents FactureNumberInYearCol As DataGridViewTextBoxColumn
        Friend WithEvents FactureTimeCol_ As DataGridViewTextBoxColumn
        Friend WithEvents FactureDateCol_ As DataGridViewTextBoxColumn
        Friend WithEvents PersonalIDCol_Factore As DataGridViewComboBoxColumn
        Friend WithEvents DescriptionCol_ As DataGridViewTextBoxColumn
        Friend WithEvents FactureIDCol_ As DataGridViewTextBoxColumn
        Friend WithEvents PaymentsCol_ As DataGridViewTextBoxColumn
        Friend WithEvents TaxCol_ As DataGridViewTextBoxColumn
        Friend WithEvents TTaxCol_ As DataGridViewTextBoxColumn
        Friend WithEvents TaxesCol_ As DataGridViewTextBoxColumn
        Friend WithEvents DiscountCol_ As DataGridViewTextBoxColumn
        Friend WithEvents DiscountPersCol_ As DataGridViewTextBoxColumn
        Friend WithEvents TPriceCol_ As DataGridViewTextBoxColumn
        Friend WithEvents PayCostCol_ As DataGridViewTextBoxColumn
        Friend WithEvents DataGridViewTextBoxColumn15 As DataGridViewTextBoxColumn
        Friend WithEvents DataGridViewTextBoxColumn16 As DataGridViewTextBoxColumn
    End Class
End Namespace
