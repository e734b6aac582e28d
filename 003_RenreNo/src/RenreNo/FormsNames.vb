Imports System.Reflection

Namespace RenreNo
    ''' <summary>
    ''' The screens the home menu opens, by name. CurrentOpenedFormsManager.OpenForm(name) takes the
    ''' program's form of that name (the open one, or a new one) and opens it in Main. A screen not in
    ''' this build opens nothing.
    ''' </summary>
    Public Module FormsNames
        Public Const StoreSetting As String = "MainSetting"
        Public Const Customers As String = "MenuCustomers"
        Public Const GoodsForm As String = "MenuGoodSetting"
        Public Const Report As String = "MenuReport"
        Public Const AccountingForm As String = "MenuAccounting"
        Public Const StoreWareHouse As String = "MenuWarehousing"
        Public Const PayrollForm As String = "MenuPayroll"
        Public Const Orders As String = "TouchView"

        Public ReadOnly CurrentOpenedFormsManager As New OpenedFormsManager

        Public Class OpenedFormsManager
            ''' <summary>Opens the form of this name in Main and returns it (Nothing when there is none).</summary>
            Public Function OpenForm(ByVal name As String) As Form
                ' My.Forms keeps one instance of each form: the open one, or a new one once it was closed.
                Dim formProperty As PropertyInfo = My.Forms.GetType().GetProperty(name)
                If formProperty Is Nothing Then Return Nothing
                Dim frm As Form = CType(formProperty.GetValue(My.Forms, Nothing), Form)
                My.Forms.Main.OpenForm(frm)
                Return frm
            End Function
        End Class
    End Module
End Namespace
