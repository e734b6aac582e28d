Namespace RenreNo
    Partial Class MenuCustomers
        Inherits System.Windows.Forms.Form

        Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
        Friend WithEvents TabCuriers As System.Windows.Forms.TabPage
        Friend WithEvents TabCustomers As System.Windows.Forms.TabPage
        Friend WithEvents TabCourierFinance As System.Windows.Forms.TabPage
        Friend WithEvents Exit_But As System.Windows.Forms.Button
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents SearchCourierTxt As System.Windows.Forms.TextBox
        Friend WithEvents DGVCourier As System.Windows.Forms.DataGridView
        Friend WithEvents SaveCurier As System.Windows.Forms.Button
        Friend WithEvents AddButtCourier As System.Windows.Forms.Button
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents SearchCustomerTxt As System.Windows.Forms.TextBox
        Friend WithEvents DGVCustomer As System.Windows.Forms.DataGridView
        Friend WithEvents SaveCustomer As System.Windows.Forms.Button
        Friend WithEvents AddButtCustomer As System.Windows.Forms.Button
        Friend WithEvents DGVCourierOrder As System.Windows.Forms.DataGridView
        Friend WithEvents Label3 As System.Windows.Forms.Label
        Friend WithEvents CBCourier As System.Windows.Forms.ComboBox
        Friend WithEvents YEARCOMBOS As System.Windows.Forms.ComboBox
        Friend WithEvents DAYCOMBOS As System.Windows.Forms.ComboBox
        Friend WithEvents Label4 As System.Windows.Forms.Label
        Friend WithEvents MONTHCOMBOS As System.Windows.Forms.ComboBox
        Friend WithEvents Label11 As System.Windows.Forms.Label
        Friend WithEvents Label6 As System.Windows.Forms.Label
        Friend WithEvents SearchOrderButt As System.Windows.Forms.Button
        Friend WithEvents Label10 As System.Windows.Forms.Label
        Friend WithEvents TSell As System.Windows.Forms.TextBox
        Friend WithEvents Label9 As System.Windows.Forms.Label
        Friend WithEvents PrintButt As System.Windows.Forms.Button
        Friend WithEvents Label8 As System.Windows.Forms.Label
        Friend WithEvents Pony As System.Windows.Forms.TextBox
        Friend WithEvents Label12 As System.Windows.Forms.Label
        Friend WithEvents Label5 As System.Windows.Forms.Label
        Friend WithEvents NotPony As System.Windows.Forms.TextBox
        Friend WithEvents Label7 As System.Windows.Forms.Label
        Friend WithEvents Label13 As System.Windows.Forms.Label
        Friend WithEvents Label14 As System.Windows.Forms.Label
        Friend WithEvents MinI As System.Windows.Forms.NumericUpDown
        Friend WithEvents HourI As System.Windows.Forms.NumericUpDown
        Friend WithEvents MinF As System.Windows.Forms.NumericUpDown
        Friend WithEvents HourF As System.Windows.Forms.NumericUpDown
        Friend WithEvents Label15 As System.Windows.Forms.Label
        Friend WithEvents Label16 As System.Windows.Forms.Label
        Friend WithEvents CBPony As System.Windows.Forms.ComboBox
        Friend WithEvents Label17 As System.Windows.Forms.Label
        Friend WithEvents TabBones As System.Windows.Forms.TabPage
        Friend WithEvents ImportFileButt As System.Windows.Forms.Button
        Friend WithEvents DGVBoneCode As System.Windows.Forms.DataGridView
    End Class
End Namespace
