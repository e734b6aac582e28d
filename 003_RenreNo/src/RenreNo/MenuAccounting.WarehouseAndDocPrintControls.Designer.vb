Namespace RenreNo
Partial Class MenuAccounting
    Inherits System.Windows.Forms.Form

    Friend WithEvents PrintButtCover_Doc As System.Windows.Forms.Button
    Friend WithEvents PrintButtSeries_Doc As System.Windows.Forms.Button
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents CB_NonZero As System.Windows.Forms.CheckBox
    Friend WithEvents Butt_SearchCost As System.Windows.Forms.Button
    Friend WithEvents DGV_Report As System.Windows.Forms.DataGridView
    Friend WithEvents CB_Year_Inventory_I As System.Windows.Forms.ComboBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents PrintButtJournal_Doc As System.Windows.Forms.Button
    Friend WithEvents CBStoreType As System.Windows.Forms.ComboBox
    Friend WithEvents Lb_Type As System.Windows.Forms.Label
    Friend WithEvents Panel_Warehousing As System.Windows.Forms.Panel
    Friend WithEvents RB_TotalInventory As System.Windows.Forms.RadioButton
    Friend WithEvents RB_BeginningInventory As System.Windows.Forms.RadioButton
    Friend WithEvents CBIngredientType As System.Windows.Forms.ComboBox
    Friend WithEvents CBRecorder As System.Windows.Forms.ComboBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Butt_RecordDoc As System.Windows.Forms.Button
    Friend WithEvents Butt_ResetWarehouse As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents RB_Number As System.Windows.Forms.RadioButton
    Friend WithEvents RB_Amount As System.Windows.Forms.RadioButton
    Friend WithEvents CB_WarehouseType As System.Windows.Forms.CheckBox
    Friend WithEvents LB_Search As System.Windows.Forms.ListBox
    Friend WithEvents Butt_WarehouseFlow As System.Windows.Forms.Button
    Friend WithEvents SearchDelDocButt_Doc As System.Windows.Forms.Button
    Friend WithEvents Lb_PrivateKeyPath As System.Windows.Forms.Label
    Friend WithEvents Butt_SelectPrivateKeyPath As System.Windows.Forms.Button
    Friend WithEvents Butt_ConnectionTest As System.Windows.Forms.Button
    Friend WithEvents Txt_ClientID As System.Windows.Forms.TextBox
    Friend WithEvents Lb_ClientID As System.Windows.Forms.Label
    Friend WithEvents Butt_ExportExcelCoding As System.Windows.Forms.Button
    Friend WithEvents Butt_ExportExcelDetailAccount As System.Windows.Forms.Button
    Friend WithEvents IDColPrimary As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TopicColPrimary As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LedgerIDColPrimary As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents RowIndexCol As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
End Namespace
