' The named texts and pictures of the customer and store-setting screens (MenuCustomers, MainSetting
' and their dialogs): they are in the program's resources, whose manager is named by a hidden string
' (Resources.Designer.vb), so reading one stops there.
Namespace My.Resources
    Partial Friend Module Resources
        Private Function Text(ByVal name As String) As String
            Return ResourceManager.GetString(name, resourceCulture)
        End Function
        Friend ReadOnly Property _0 As String
            Get
                Return Text("_0")
            End Get
        End Property
        Friend ReadOnly Property _01 As String
            Get
                Return Text("_01")
            End Get
        End Property
        Friend ReadOnly Property _03 As String
            Get
                Return Text("_03")
            End Get
        End Property
        Friend ReadOnly Property _05 As String
            Get
                Return Text("_05")
            End Get
        End Property
        Friend ReadOnly Property _06 As String
            Get
                Return Text("_06")
            End Get
        End Property
        Friend ReadOnly Property _08 As String
            Get
                Return Text("_08")
            End Get
        End Property
        Friend ReadOnly Property _09 As String
            Get
                Return Text("_09")
            End Get
        End Property
        Friend ReadOnly Property _1 As String
            Get
                Return Text("_1")
            End Get
        End Property
        Friend ReadOnly Property _10 As String
            Get
                Return Text("_10")
            End Get
        End Property
        Friend ReadOnly Property _11 As String
            Get
                Return Text("_11")
            End Get
        End Property
        Friend ReadOnly Property _13 As String
            Get
                Return Text("_13")
            End Get
        End Property
        Friend ReadOnly Property _15 As String
            Get
                Return Text("_15")
            End Get
        End Property
        Friend ReadOnly Property _16 As String
            Get
                Return Text("_16")
            End Get
        End Property
        Friend ReadOnly Property _20 As String
            Get
                Return Text("_20")
            End Get
        End Property
        Friend ReadOnly Property _41 As String
            Get
                Return Text("_41")
            End Get
        End Property
        Friend ReadOnly Property _42 As String
            Get
                Return Text("_42")
            End Get
        End Property
        Friend ReadOnly Property _57 As String
            Get
                Return Text("_57")
            End Get
        End Property
        Friend ReadOnly Property _58 As String
            Get
                Return Text("_58")
            End Get
        End Property
        Friend ReadOnly Property _62 As String
            Get
                Return Text("_62")
            End Get
        End Property
        Friend ReadOnly Property _65 As String
            Get
                Return Text("_65")
            End Get
        End Property
        Friend ReadOnly Property _82 As String
            Get
                Return Text("_82")
            End Get
        End Property
        Friend ReadOnly Property Company As String
            Get
                Return Text("Company")
            End Get
        End Property
        Friend ReadOnly Property Facture As String
            Get
                Return Text("Facture")
            End Get
        End Property
        Friend ReadOnly Property Customers_Bonecode As String
            Get
                Return Text("Customers_Bonecode")
            End Get
        End Property
        Friend ReadOnly Property Material_Nothing_Selected As String
            Get
                Return Text("Material_Nothing_Selected")
            End Get
        End Property
        Friend ReadOnly Property SMS_No_Customer_Selected As String
            Get
                Return Text("SMS_No_Customer_Selected")
            End Get
        End Property
        Friend ReadOnly Property Send_SMS_Message_To_Customers As String
            Get
                Return Text("Send_SMS_Message_To_Customers")
            End Get
        End Property
        Friend ReadOnly Property Import_Declare_Invoice_Parse_Excel_For_Items_Fail As String
            Get
                Return Text("Import_Declare_Invoice_Parse_Excel_For_Items_Fail")
            End Get
        End Property
        Friend ReadOnly Property Nothing_Selected As String
            Get
                Return Text("Nothing_Selected")
            End Get
        End Property
        Friend ReadOnly Property ErrorCompanySelect As String
            Get
                Return Text("ErrorCompanySelect")
            End Get
        End Property
        Friend ReadOnly Property ErrorMaxSelect As String
            Get
                Return Text("ErrorMaxSelect")
            End Get
        End Property
        Friend ReadOnly Property ErrorMaxNumNotValid As String
            Get
                Return Text("ErrorMaxNumNotValid")
            End Get
        End Property
    End Module

    ' The same pictures and font under the names AddCustomer and AddTablet read them by.
    Friend NotInheritable Class My_Image
        Friend Shared ReadOnly Property ImageSave As System.Drawing.Bitmap
            Get
                Return Resources.ImageSave
            End Get
        End Property
    End Class

    Friend NotInheritable Class Images
        Friend Shared ReadOnly Property ImageSave As System.Drawing.Bitmap
            Get
                Return Resources.ImageSave
            End Get
        End Property
    End Class

    Friend Module GlobalStrings
        Friend ReadOnly Property Font As String
            Get
                Return Resources.ResourceManager.GetString("Font", Resources.Culture)
            End Get
        End Property
    End Module
End Namespace
