' The named texts of the accounting menu's invoice tab (MenuAccounting.InvoiceAdd.vb): they are in the program's
' resources, whose manager is named by a hidden string (Resources.Designer.vb), so reading one stops there.
Namespace My.Resources
    Partial Friend Module Resources
        Friend ReadOnly Property Invalid_code As String
            Get
                Return Text("Invalid_code")
            End Get
        End Property
        Friend ReadOnly Property Refund_Facture As String
            Get
                Return Text("Refund_Facture")
            End Get
        End Property
        Friend ReadOnly Property Choose_Date As String
            Get
                Return Text("Choose_Date")
            End Get
        End Property
        Friend ReadOnly Property Refund_Facture_Date As String
            Get
                Return Text("Refund_Facture_Date")
            End Get
        End Property
        Friend ReadOnly Property Wrong_Refund_Format As String
            Get
                Return Text("Wrong_Refund_Format")
            End Get
        End Property
        Friend ReadOnly Property Wrong_facture_Month As String
            Get
                Return Text("Wrong_facture_Month")
            End Get
        End Property
        Friend ReadOnly Property The_Facture As String
            Get
                Return Text("The_Facture")
            End Get
        End Property
        Friend ReadOnly Property SelectedFactureExist As String
            Get
                Return Text("SelectedFactureExist")
            End Get
        End Property
        Friend ReadOnly Property Important_message As String
            Get
                Return Text("Important_message")
            End Get
        End Property
    End Module
End Namespace
