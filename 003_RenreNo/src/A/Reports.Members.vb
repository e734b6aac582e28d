' The members Reports.PrintBarcode (an order row of the order lists read into the order in hand:
' its code, payments, status and totals, and its goods as a table) names and no file holds, written
' from its callers. Its order list form OrdersIndex is the touch screen (its DGVOrdersIndex,
' DGVPayBillOrders and OrderTimeTxt); an order's goods are the order module's lines, read from the
' row by SaleInvoices' line builder and laid out by its order table (NewMdiParent.Print, the same job
' under hidden names, reads them the same way); its texts are the language table.
Namespace A
    Partial Module Reports
        ''' <summary>The order of the row read last: its code, id, user, payments, amounts, text and goods.</summary>
        Public Class OrderInHand
            Public Code, Description As String
            Public OrderID, UserID, Brand, WrittenOffPrice As Object
            Public Discount, Price As Integer
            Public Payments As Global.RenreNo.Payment()
            Public Items As List(Of PosDatabase.OrderLine)
        End Class
        Public CurrentOrder As New OrderInHand

        ''' <summary>The offer the order row names (its id, and its code).</summary>
        Public Class OfferInHand
            Public OfferID As Integer
            Public OfferCode As String
        End Class
        Public CurrentOffer As New OfferInHand

        ''' <summary>An order row's goods: the order module's lines built from the row's lists.</summary>
        Public Function GetOrderItems(ByVal orderRow As DataRow, ByVal allItems As Boolean) As List(Of PosDatabase.OrderLine)
            Return SaleInvoices.ParseOrderLines(orderRow)
        End Function

        ''' <summary>The goods as the order table (withWeight: the weight layout).</summary>
        Public Function ItemsToTable(ByVal items() As PosDatabase.OrderLine, ByVal withWeight As Boolean) As DataTable
            Return SaleInvoices.BuildOrderTable(items, withWeight)
        End Function
    End Module

    ''' <summary>The order lists' switches the row's reading looks at; nothing in the program sets them.</summary>
    Public Module PosOptions
        Public ManualDiscountEnabled, ManualDiscountIncluded As Boolean
    End Module

    Partial Module MainModule
        Public Class OrderListSettings
            Public ContinuousOrders As Boolean
        End Class
        Public ReadOnly Settings As New OrderListSettings
    End Module

    ''' <summary>The language table (Mod_Language's Str_Language_Txt) under the name the order row's reading uses.</summary>
    Public Module LanguageHelper
        Public Function Languages(ByVal index As Integer) As String
            Return Str_Language_Txt(index)
        End Function
    End Module

    Partial Module PosDatabase
        ' An order line under the names the order row's totals read it by: its quantity, unit price,
        ' discount and tax percents.
        Partial Public Class OrderLine
            Public ReadOnly Property Count As Decimal
                Get
                    Return RawQuantity
                End Get
            End Property
            Public ReadOnly Property Price As Decimal
                Get
                    Return PriceAmount
                End Get
            End Property
            Public ReadOnly Property DiscountPercent As Decimal
                Get
                    Return DiscountRate
                End Get
            End Property
            Public ReadOnly Property TaxPercent As Decimal
                Get
                    Return TaxRate
                End Get
            End Property
        End Class
    End Module
End Namespace

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ''' <summary>The order list form: the touch screen, whose lists the order rows come from.</summary>
            Public ReadOnly Property OrdersIndex As Global.RenreNo.TouchView
                Get
                    Return TouchView
                End Get
            End Property
        End Class
    End Module
End Namespace
