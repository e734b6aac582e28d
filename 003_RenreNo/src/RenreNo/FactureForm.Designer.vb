Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FactureForm
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents RBLendingOrderReturn As System.Windows.Forms.RadioButton
    Friend WithEvents RBLendingPurchaseReturn As System.Windows.Forms.RadioButton
    Friend WithEvents RBLendingPurchase As System.Windows.Forms.RadioButton
    Friend WithEvents RBLendingOrder As System.Windows.Forms.RadioButton
    Friend WithEvents DGVFacture As System.Windows.Forms.DataGridView
    Friend WithEvents PrintButt_Facture As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents RBWastage As System.Windows.Forms.RadioButton
    Friend WithEvents RBOrderReturn As System.Windows.Forms.RadioButton
    Friend WithEvents RBPurchaseReturn As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents CBToday As System.Windows.Forms.CheckBox
    Friend WithEvents YEARCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents YEARCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents DAYCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents MONTHCOMBOS As System.Windows.Forms.ComboBox
    Friend WithEvents Lab1 As System.Windows.Forms.Label
    Friend WithEvents NowMonthRButt As System.Windows.Forms.RadioButton
    Friend WithEvents NowDayRButt As System.Windows.Forms.RadioButton
    Friend WithEvents DAYCOMBOF As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Lab2 As System.Windows.Forms.Label
    Friend WithEvents Lab4 As System.Windows.Forms.Label
    Friend WithEvents Lab5 As System.Windows.Forms.Label
    Friend WithEvents Lab3 As System.Windows.Forms.Label
    Friend WithEvents AddFactureButt As System.Windows.Forms.Button
    Friend WithEvents SearchFactureButt As System.Windows.Forms.Button
    Friend WithEvents FactureNumberTxt As System.Windows.Forms.TextBox
    Friend WithEvents RBPurchase As System.Windows.Forms.RadioButton
    Friend WithEvents RBOrder As System.Windows.Forms.RadioButton
    Friend WithEvents CBDetailAccountFacture As System.Windows.Forms.ComboBox
    Friend WithEvents CBDetailAccountMain As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents FactureNumberCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PaymentsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactureIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactureDateCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FactureTimeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TPriceCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayBillCostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StuffIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StoreIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NumbersCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PricesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BespokenIDsCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiscountPersCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CustomerNameCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents PayBillCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents CancelCol As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TaxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TTaxCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TaxesCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BuyerCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerCodeCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DescriptionCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CostCenterCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents MarketerShareCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CourierCostCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PayBillTypeIDCol As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents LedgerIDCol As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EditCol As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DelCol As System.Windows.Forms.DataGridViewButtonColumn
End Class
End Namespace
