' Declares the controls and private state of the settings form, a designer partial class: check
' boxes, buttons, a picture box, and data grid columns of text, combo box, check box, button and
' image kinds. Under them it holds the form's working state: a process, several flags, a
' DataTable, a string, an integer list and a plain text box.
Namespace RenreNo
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainSetting
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these are WithEvents fields, assigning a new control detaches any Handles-bound
    ''' handlers from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents CBQR As CheckBox
    Friend WithEvents CB_PrintForCancelOrder As CheckBox
    Friend WithEvents DGV_DeliveryTypes As DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewCheckBoxColumn1 As DataGridViewCheckBoxColumn
    ''' <summary>
    ''' A combo box cell whose value is not among the column's items makes the grid raise DataError.
    ''' </summary>
    Friend WithEvents Col_goodID As DataGridViewComboBoxColumn
    Friend WithEvents CBTotalNumber As CheckBox
    Friend WithEvents PersonalIDCol As DataGridViewTextBoxColumn
    Friend WithEvents FullNameCol As DataGridViewTextBoxColumn
    Friend WithEvents PassWordCol As DataGridViewTextBoxColumn
    Friend WithEvents RollIDCol As DataGridViewComboBoxColumn
    ''' <summary>
    ''' Clicks on button columns arrive through the grid's CellContentClick event, not through the
    ''' column itself.
    ''' </summary>
    Friend WithEvents DelCol As DataGridViewButtonColumn
    Friend WithEvents EditCol As DataGridViewButtonColumn
    Friend WithEvents Col_Pages As DataGridViewButtonColumn
    Friend WithEvents ColRoll As DataGridViewComboBoxColumn
    Friend WithEvents CustomerIDCol As DataGridViewTextBoxColumn
    ''' <summary>
    ''' A toggled check box cell keeps its new value uncommitted until the edit ends, unless
    ''' CommitEdit is called.
    ''' </summary>
    Friend WithEvents Col_ActiveUserManager As DataGridViewCheckBoxColumn
    Friend WithEvents Butt_AddCustomerCode As Button
    Friend WithEvents KioskIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TabletIDCol As DataGridViewTextBoxColumn
    Friend WithEvents InstanceNameKioskTabletCol As DataGridViewTextBoxColumn
    Friend WithEvents PC_NameCol As DataGridViewTextBoxColumn
    Friend WithEvents Tablet_NameCol As DataGridViewTextBoxColumn
    Friend WithEvents IPCol As DataGridViewTextBoxColumn
    Friend WithEvents PlaceCOl As DataGridViewTextBoxColumn
    Friend WithEvents Col_RemoteID As DataGridViewTextBoxColumn
    Friend WithEvents Col_KioskAppVersion As DataGridViewTextBoxColumn
    Friend WithEvents AccountCol As DataGridViewComboBoxColumn
    Friend WithEvents StoreIDCol As DataGridViewComboBoxColumn
    Friend WithEvents ActiveKioskCol As DataGridViewCheckBoxColumn
    Friend WithEvents EditColKiosk As DataGridViewButtonColumn
    Friend WithEvents SettingsCol As DataGridViewTextBoxColumn
    Friend WithEvents DetailAccountIDCol As DataGridViewTextBoxColumn
    Friend WithEvents Butt_ClearDiscountPlan As Button
    Friend WithEvents SaloonIDCol As DataGridViewTextBoxColumn
    Friend WithEvents TopicColSaloon As DataGridViewTextBoxColumn
    ''' <summary>
    ''' An image cell with no value shows the default error image unless DefaultCellStyle.NullValue
    ''' is set.
    ''' </summary>
    Friend WithEvents ImaColSaloon As DataGridViewImageColumn
    Friend WithEvents DelColSaloon As DataGridViewButtonColumn
    Friend WithEvents LastUpdateCol As DataGridViewTextBoxColumn
    Friend WithEvents ActiveCol As DataGridViewCheckBoxColumn
    Friend WithEvents Col_LayoutIndex As DataGridViewTextBoxColumn
    Friend WithEvents Col_SaloonTypeID As DataGridViewTextBoxColumn
    Friend WithEvents Butt_DelSecondLogo As Button
    Friend WithEvents Label23 As Label
    Friend WithEvents Butt_AttachSecondLogo As Button
    Friend WithEvents PB_SecondLogo As PictureBox

    ''' <summary>
    ''' Dim at class level makes these fields Private; Booleans start False, and the Process,
    ''' DataTable, String and List start as Nothing until assigned.
    ''' </summary>
    Dim FastChargeProcess As Process
    Dim ResetPaymentAmount As Boolean
    Dim CopyMode As Boolean
    Dim DT_GoodSettings As DataTable
    Dim Ext As String
    Dim IsLoaded As Boolean
    Dim SelectedIDs As List(Of Integer)
    Dim IsEditing As Boolean
    ''' <summary>
    ''' Without WithEvents this box cannot use Handles clauses, so its events need AddHandler.
    ''' </summary>
    Private txtInput As TextBox

End Class
End Namespace
