Namespace RenreNo
    ''' <summary>
    ''' The company the invoices are issued by, as the invoice prints and the accounting settings read
    ''' it: its name and logo (the Store row), the invoice papers and signatures the settings attach
    ''' (kept for this run), its seller and owner parties, and the customers it bills as itself.
    ''' </summary>
    Public Class CompanyData
        Public Class Party
            Public ID As Guid
            Public Name, City, Address, ZipCode, EconomicCode, Phone, Mobile, WebSite, Guarantor, GuarantorCode As String

            ' The same under the names the print reads them by.
            Public ReadOnly Property PostalCode As String
                Get
                    Return ZipCode
                End Get
            End Property
            Public ReadOnly Property Email As String
                Get
                    Return WebSite
                End Get
            End Property
        End Class

        Public Seller As New Party, Owner As New Party, MyCustomer As New Party, MyOfficialCustomer As New Party
        Public FactureImage, FactureImageOff, SignImage, SignImageOff, CeoSignImage As Image

        Public ReadOnly Property Name As String
            Get
                Return StoreInfo.Current.StoreName
            End Get
        End Property

        Public ReadOnly Property Logo As Image
            Get
                Return StoreInfo.Current.Logo
            End Get
        End Property

        ' The same under the names the settings screen sets them by and the cost list reads them by.
        Public WriteOnly Property s_Facture_Ima As Image
            Set(value As Image)
                FactureImage = value
            End Set
        End Property
        Public WriteOnly Property s_Facture_Ima_Off As Image
            Set(value As Image)
                FactureImageOff = value
            End Set
        End Property
        Public WriteOnly Property s_Sign_Ima As Image
            Set(value As Image)
                SignImage = value
            End Set
        End Property
        Public WriteOnly Property s_Sign_off As Image
            Set(value As Image)
                SignImageOff = value
            End Set
        End Property
        Public WriteOnly Property s_Sign_Ima_Bourse_ceo As Image
            Set(value As Image)
                CeoSignImage = value
            End Set
        End Property
        Public ReadOnly Property Facture_Ima As Image
            Get
                Return FactureImage
            End Get
        End Property
        Public ReadOnly Property Facture_Ima_Off As Image
            Get
                Return FactureImageOff
            End Get
        End Property
        Public ReadOnly Property CompanyName As String
            Get
                Return Name
            End Get
        End Property
    End Class

    Public Module Company
        Public ReadOnly CompanyInfo As New CompanyData
    End Module
End Namespace
