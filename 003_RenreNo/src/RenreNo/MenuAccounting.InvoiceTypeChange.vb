' Resets and reconfigures the accounting invoice form whenever the invoice type combo box changes.
' The handler clears the form's checkboxes and selections, then uses the chosen type and the
' DT_FactureTypes table to set the recorder, the Balanced flag, the visible controls and the
' seller list. It finishes by calling SearchFactureButt_Click and focusing the invoice number box.
' The Balanced and Trier_achats fields it sets are shared state for the rest of the class.
Imports System.Linq
Imports System.Math
Imports System.Object
Imports System.IO.File
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.IO.Stream
Imports System.IO.StreamReader
Imports System.IO.StreamWriter
Imports System.Xml.XmlTextWriter
Imports Microsoft.VisualBasic.AppWinStyle
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.Serialization.Formatters
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Namespace RenreNo
Partial Public Class MenuAccounting
    ''' <summary>
    ''' False when the "NotBalanced" filter on DT_FactureTypes returns rows for the selected type,
    ''' otherwise True; set only when a type is selected and Details_Accounts is loaded.
    ''' </summary>
    Private Balanced As Boolean
    ''' <summary>
    ''' Set to True on every valid type selection and never cleared in this handler.
    ''' </summary>
    Private Trier_achats As Boolean
    Private Sub CBFactoreType_SelectedValueChanged(sender As ComboBox, e As EventArgs) Handles CBFactoreType.SelectedValueChanged
        ' These resets run before the guard, so clearing the type also clears the form.
        CB_Storable.Checked = False
        CB_Storable_.Checked = False
        CB_Docs.Checked = False
        CB_Store.Checked = False
        CB_DocRegistered.Checked = False
        CB_StoreRegistered.Checked = False
        CB_OfficialInvoiceRegistered.Checked = False
        CBSeller.SelectedValue = DBNull.Value
        CBDetailAccountFacture.Text = Nothing
        CBDetailAccountFacture.SelectedValue = DBNull.Value
        CB_Cancel_.Checked = False
        If sender.SelectedValue IsNot Nothing AndAlso Details_Accounts IsNot Nothing Then
            Trier_achats = True
            ' When the filter matches no rows, the recorder is fixed to the current user's derived
            ' value, for example user ID 7 gives 7 * 10 + 1 = 71.
            If DT_FactureTypes IsNot Nothing AndAlso DT_FactureTypes.Select("ApprovedPosition" & CBFactoreType.SelectedValue).Length = 0 Then
                CBRecorder.SelectedValue = User.MyIDUser * 10 + 1
                CBRecorder.Enabled = False
            Else
                CBRecorder.SelectedValue = DBNull.Value
                CBRecorder.Enabled = True
            End If
            If DT_FactureTypes IsNot Nothing AndAlso DT_FactureTypes.Select("NotBalanced" & CBFactoreType.SelectedValue).Length <> 0 Then
                Balanced = False
            Else
                Balanced = True
            End If
            Dim SellerTab As Details_Account()
            Dim SellerOk As Boolean = False
            ' The If/ElseIf picks the first match, so Purchase_Return, which is listed in both
            ' conditions, always takes this provider branch. Types in neither list leave SellerOk
            ' False.
            If sender.SelectedValue = Currency_Type.CreditFund Or sender.SelectedValue = Currency_Type.Purchase_Return Or sender.SelectedValue = Currency_Type.CustomerEquipment Or sender.SelectedValue = Currency_Type.Culture_Consumption Or sender.SelectedValue = Currency_Type.Sales Or sender.SelectedValue = Currency_Type.Sales_Return Then
                SellerTab = Details_Accounts.ToList.FindAll(AddressOf ProviderAccountFilter).ToArray
                Label60.Text = "Provider"
                SellerOk = True
            ElseIf sender.SelectedValue = Currency_Type.POS Or sender.SelectedValue = Currency_Type.Purchase_Return Or sender.SelectedValue = Currency_Type.Purchase_Cash Or sender.SelectedValue = Currency_Type.Purchase_Card Then
                SellerTab = Details_Accounts.ToList.FindAll(AddressOf CashAccountFilter).ToArray
                Label60.Text = "Cash"
                SellerOk = True
            End If

            Dim ShowAggregate As Boolean = sender.SelectedValue = Currency_Type.CreditFund Or sender.SelectedValue = Currency_Type.CustomerEquipment Or sender.SelectedValue = Currency_Type.BadDebt Or sender.SelectedValue = Currency_Type.TurnOver
            CB_Status.Visible = ShowAggregate
            Lab_Status.Visible = ShowAggregate
            ' TurnOver shows the status controls but not the aggregate button.
            Butt_AggregateInvoice.Visible = ShowAggregate And sender.SelectedValue <> Currency_Type.TurnOver
            CB_Fast.Visible = sender.SelectedValue = Currency_Type.CreditFund Or sender.SelectedValue = Currency_Type.BadDebt


            If SellerOk Then
                Dim SellerTable As New DataTable
                ' The seller list becomes a fresh DataTable with the abbreviation as the displayed
                ' text and the id stored in both ID and added_to_Bal.
                Dim IDSeller As DataColumn = SellerTable.Columns.Add("DescriptionCriterion")
                SellerTable.Columns.Add("ID", GetType(Integer))
                Dim IDSeller2 As DataColumn = SellerTable.Columns.Add("added_to_Bal", GetType(Integer))
                For i = 0 To SellerTab.Length - 1
                    Dim SellerRow As DataRow = SellerTable.NewRow
                    SellerRow("DescriptionCriterion") = SellerTab(i).abbreviation
                    SellerRow("ID") = SellerTab(i).id
                    SellerRow("added_to_Bal") = SellerTab(i).id
                    SellerTable.Rows.Add(SellerRow)
                Next
                CBSeller.DisplayMember = "DescriptionCriterion"
                CBSeller.ValueMember = "ID"
                ' Binding selects the first row by default, so the next line clears the selection
                ' again.
                CBSeller.DataSource = SellerTable
                CBSeller.SelectedValue = DBNull.Value
            End If
            ' When SellerOk is False, the previous data source stays bound but the combo box is
            ' hidden.
            CBSeller.Visible = SellerOk
            Label60.Visible = SellerOk
            If sender.SelectedValue = Currency_Type.CreditFund Then
                CB_Aggregate.Visible = True
                Butt_RecordDoc.Visible = True
            Else
                CB_Aggregate.Visible = False
                Butt_RecordDoc.Visible = False
            End If
            ' Reruns the invoice search so the list matches the newly chosen type.
            SearchFactureButt_Click(SearchFactureButt, Nothing)
        End If
        ' Runs even when no type is selected.
        LB_Search.Visible = False
        FactureNumberTxt.Focus()
    End Sub

End Class
End Namespace
