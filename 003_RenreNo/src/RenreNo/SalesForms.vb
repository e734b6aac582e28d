Imports System.Reflection

' The forms the selling screens open under other names, pointed at the program's forms that do
' that work. Forms of other screens are taken by name from My.Forms, as the home menu opens
' its screens (FormsNames): Nothing while that screen is not in this build.
Namespace RenreNo
    Public Module SalesForms
        ''' <summary>The program's form of this name (the open one, or a new one), or Nothing when the build has none.</summary>
        Public Function FormByName(ByVal name As String) As Form
            Dim formProperty As PropertyInfo = My.Forms.GetType().GetProperty(name)
            If formProperty Is Nothing Then Return Nothing
            Return CType(formProperty.GetValue(My.Forms, Nothing), Form)
        End Function

        ' The touch order screen, as Main's phone-line slots and the order lists name it.
        Public ReadOnly Property MenuForm As TouchView
            Get
                Return My.Forms.TouchView
            End Get
        End Property
        Public ReadOnly Property OrdersForm As TouchView
            Get
                Return My.Forms.TouchView
            End Get
        End Property

        ' The customer pick list.
        Public ReadOnly Property CheckinBox As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property
        Public ReadOnly Property NewMemberDG As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property
        Public ReadOnly Property SelectCustomer_Frm As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property
        Public ReadOnly Property SelectCustomerForComplex As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property

        ' The input box.
        Public ReadOnly Property InputForm As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property
        Public ReadOnly Property PayComplexSC As theInputBox
            Get
                Return My.Forms.theInputBox
            End Get
        End Property

        ' The payment dialog, its split payment and the bespoke pick list.
        Public ReadOnly Property FCustomerMode As SetPayBill
            Get
                Return My.Forms.SetPayBill
            End Get
        End Property
        Public ReadOnly Property FinalCharacter As SetPayBill
            Get
                Return My.Forms.SetPayBill
            End Get
        End Property
        Public ReadOnly Property ComplexPayment As ComplexPayBill
            Get
                Return My.Forms.ComplexPayBill
            End Get
        End Property
        Public ReadOnly Property FinalFactor_Frm As ComplexPayBill
            Get
                Return My.Forms.ComplexPayBill
            End Get
        End Property
        Public ReadOnly Property DGVGoods_Basket_Frm As SelectBespoken
            Get
                Return My.Forms.SelectBespoken
            End Get
        End Property
        Public ReadOnly Property NumberFormView As NumPad
            Get
                Return My.Forms.NumPad
            End Get
        End Property

        ' Other screens: the customer editor, the goods and category editors, the customers
        ' menu, and the invoice payment dialog that also owns the split payment.
        Public ReadOnly Property CustomerFrm As AddCustomer
            Get
                Return My.Forms.AddCustomer
            End Get
        End Property
        Public ReadOnly Property GoodEditor As AddGood
            Get
                Return My.Forms.AddGood
            End Get
        End Property
        Public ReadOnly Property LoadForm As AddGoodType
            Get
                Return My.Forms.AddGoodType
            End Get
        End Property
        Public ReadOnly Property FBillDetails As MenuCustomers
            Get
                Return My.Forms.MenuCustomers
            End Get
        End Property
        Public ReadOnly Property CustomerCAT As SetPayBillFacture
            Get
                Return My.Forms.SetPayBillFacture
            End Get
        End Property
    End Module

    ''' <summary>The customer screens as ControlPanel.ControlPanel (the editor) and ControlPanel.frmCustomer (the pick list).</summary>
    Public NotInheritable Class ControlPanel
        Public Shared ReadOnly Property ControlPanel As AddCustomer
            Get
                Return My.Forms.AddCustomer
            End Get
        End Property
        Public Shared ReadOnly Property frmCustomer As SelectCustomer
            Get
                Return My.Forms.SelectCustomer
            End Get
        End Property
    End Class
End Namespace

Namespace My
    ' The program's forms under the names the selling screens open them by.
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ''' <summary>The program's main window.</summary>
            Public ReadOnly Property MainForm As Global.RenreNo.Main
                Get
                    Return Main
                End Get
            End Property
            ''' <summary>The input box.</summary>
            Public ReadOnly Property InputDialog As Global.RenreNo.theInputBox
                Get
                    Return theInputBox
                End Get
            End Property
            ''' <summary>The payment window whose exit button an aborted payment presses: no part of the program holds it (Nothing).</summary>
            Public ReadOnly Property PaymentForm As Object
                Get
                    Return Global.RenreNo.FormByName("PaymentForm")
                End Get
            End Property
            ''' <summary>The calculator, a form no part of the program holds: Nothing.</summary>
            Public ReadOnly Property CalculatorView As Form
                Get
                    Return Global.RenreNo.FormByName("CalculatorView")
                End Get
            End Property
            ' The menus the touch screen's buttons open, as the home menu names them (FormsNames).
            Public ReadOnly Property FormAccounting As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.AccountingForm)
                End Get
            End Property
            Public ReadOnly Property FormCustomers As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.Customers)
                End Get
            End Property
            Public ReadOnly Property FormGoods As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.GoodsForm)
                End Get
            End Property
            Public ReadOnly Property FormReports As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.Report)
                End Get
            End Property
            Public ReadOnly Property FormStore As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.StoreWareHouse)
                End Get
            End Property
            Public ReadOnly Property FormStoreSetting As Form
                Get
                    Return Global.RenreNo.FormByName(Global.RenreNo.FormsNames.StoreSetting)
                End Get
            End Property
        End Class
    End Module
End Namespace
