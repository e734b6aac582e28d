Namespace RenreNo
    ''' <summary>The features a licence of the program can grant, as the screens ask for them.</summary>
    Public Enum Augmented_LicenseFeatures
        MonthReport
        Purchase
        PurchaseForSale
        Wages
        customer
        Partner
        InStorePOS
        SoldOrder
        Sold
        PubOnlineOrdering
        Bespoken
        ProductionCenter
    End Enum

    ''' <summary>
    ''' The licence's features. They come with the licence code the program keeps (Flag.ValtetecCode),
    ''' which the licence check after login reads; a new install keeps none, so no feature is granted.
    ''' </summary>
    Public Module License
        ''' <summary>The features of the kept licence, filled by the licence check; empty without one.</summary>
        Public ReadOnly LicensedFeatures As New List(Of String)

        Public Function Has_Feature(ByVal feature As Augmented_LicenseFeatures) As Boolean
            Return Flag.ValtetecCode <> "" AndAlso LicensedFeatures.Contains(feature.ToString())
        End Function

        ''' <summary>Whether the licence is for this kind of business (also kept among its features).</summary>
        Public Function Is_BusinessType(ByVal businessType As Augmented_LicenseFeatures) As Boolean
            Return Has_Feature(businessType)
        End Function

        ''' <summary>Drops the features when no licence code is kept (any more).</summary>
        Public Sub CheckLicense()
            If Flag.ValtetecCode = "" Then LicensedFeatures.Clear()
        End Sub

        ''' <summary>The licence's account type and what it allows.</summary>
        Public Class AccountType
            Public ReadOnly Property Has_ValueAddedTax_Feature As Boolean
                Get
                    Return Granted("ValueAddedTax")
                End Get
            End Property
            Public ReadOnly Property Has_CourierService_Feature As Boolean
                Get
                    Return Granted("CourierService")
                End Get
            End Property
            Public ReadOnly Property Has_InternetAccess_Feature As Boolean
                Get
                    Return Granted("InternetAccess")
                End Get
            End Property
            Public ReadOnly Property Has_DiscountOrder_Feature As Boolean
                Get
                    Return Granted("DiscountOrder")
                End Get
            End Property
        End Class

        Public ReadOnly Accont_Type As New AccountType

        ''' <summary>A feature the kept licence grants, by its name.</summary>
        Public Function Granted(ByVal name As String) As Boolean
            Return Flag.ValtetecCode <> "" AndAlso LicensedFeatures.Contains(name)
        End Function
    End Module
End Namespace
