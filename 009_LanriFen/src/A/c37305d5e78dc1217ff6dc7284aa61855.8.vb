Namespace A
Partial Module c37305d5e78dc1217ff6dc7284aa61855

    ''' <summary>
    ''' A line of the basket (struct AH) under the names the basket's number pickers give its
    ''' fields: the good's code, its count (kilos for a weight item), unit price, discount percent
    ''' and options; nMaxCount is the most the line may hold (0: no limit).
    ''' </summary>
    Partial Public Structure cc3043767e7723d33b021cb7e628b39ee
        Public nMaxCount As Decimal
        ''' <summary>
        ''' Whether the line is served in a dish of its own (the receipt's heading says so).
        ''' </summary>
        Public c2222fbe0d3de49b26eb0c83d8e5e8352 As Boolean

        ''' <summary>
        ''' The names MainWindow.30 (the count picker) reads the line by.
        ''' </summary>
        Public Property ItemId As Integer
            Get
                Return c8670b084c6dfd1937fb27275c4a5c5e7
            End Get
            Set(value As Integer)
                c8670b084c6dfd1937fb27275c4a5c5e7 = value
            End Set
        End Property

        Public Property Numbered As Decimal
            Get
                Return c17b864043a3cd167d3bc1fa445a33460
            End Get
            Set(value As Decimal)
                c17b864043a3cd167d3bc1fa445a33460 = value
            End Set
        End Property

        Public Property Price As ULong
            Get
                Return c3fc189dfdee798c01dc55d4925f9b58a
            End Get
            Set(value As ULong)
                c3fc189dfdee798c01dc55d4925f9b58a = value
            End Set
        End Property

        Public Property Discount As Short
            Get
                Return c9f74ae424541aa3534825799ea83723a
            End Get
            Set(value As Short)
                c9f74ae424541aa3534825799ea83723a = value
            End Set
        End Property

        Public Property Mods As List(Of c6ed0e2505af5371bc22b21aae59f94d3)
            Get
                Return cc2d9e2ad302417bb3e44b196bb7406dc
            End Get
            Set(value As List(Of c6ed0e2505af5371bc22b21aae59f94d3))
                cc2d9e2ad302417bb3e44b196bb7406dc = value
            End Set
        End Property

        Public Property BasketItemCounter As Decimal
            Get
                Return nMaxCount
            End Get
            Set(value As Decimal)
                nMaxCount = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.31 (the basket-number keypad) reads the line by: its price, the
        ''' basket (number) it is in, the items ordered in it.
        ''' </summary>
        Public Property PriceOrder As ULong
            Get
                Return c3fc189dfdee798c01dc55d4925f9b58a
            End Get
            Set(value As ULong)
                c3fc189dfdee798c01dc55d4925f9b58a = value
            End Set
        End Property

        Public Property Tagcanvas As String
            Get
                Return c21d3f87633306630d582ebbd5973f67f
            End Get
            Set(value As String)
                c21d3f87633306630d582ebbd5973f67f = value
            End Set
        End Property

        Public Property ListitemOrdered As List(Of String)
            Get
                Return c4c4c39f4b4fae0295581e30809eb0222
            End Get
            Set(value As List(Of String))
                c4c4c39f4b4fae0295581e30809eb0222 = value
            End Set
        End Property

        Public Property bascketLength As Decimal
            Get
                Return nMaxCount
            End Get
            Set(value As Decimal)
                nMaxCount = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.32 (the weight picker) reads the line by.
        ''' </summary>
        Public Property Name As String
            Get
                Return c582e13d3c77db126587dbb5a136882e5
            End Get
            Set(value As String)
                c582e13d3c77db126587dbb5a136882e5 = value
            End Set
        End Property

        Public Property Quantity As Decimal
            Get
                Return c17b864043a3cd167d3bc1fa445a33460
            End Get
            Set(value As Decimal)
                c17b864043a3cd167d3bc1fa445a33460 = value
            End Set
        End Property

        Public Property PricePurchase As ULong
            Get
                Return c3fc189dfdee798c01dc55d4925f9b58a
            End Get
            Set(value As ULong)
                c3fc189dfdee798c01dc55d4925f9b58a = value
            End Set
        End Property

        Public Property PercentDiscount As Short
            Get
                Return c9f74ae424541aa3534825799ea83723a
            End Get
            Set(value As Short)
                c9f74ae424541aa3534825799ea83723a = value
            End Set
        End Property

        Public Property listImage_Trash As List(Of c6ed0e2505af5371bc22b21aae59f94d3)
            Get
                Return cc2d9e2ad302417bb3e44b196bb7406dc
            End Get
            Set(value As List(Of c6ed0e2505af5371bc22b21aae59f94d3))
                cc2d9e2ad302417bb3e44b196bb7406dc = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.28 (the basket bar's arrows) reads the line by: its name, whether
        ''' it is active, its count and price.
        ''' </summary>
        Public Property Groupname As String
            Get
                Return c582e13d3c77db126587dbb5a136882e5
            End Get
            Set(value As String)
                c582e13d3c77db126587dbb5a136882e5 = value
            End Set
        End Property

        Public Property LGroupEnabled As Boolean
            Get
                Return c18240382118f04116ba99a3f31a8f698
            End Get
            Set(value As Boolean)
                c18240382118f04116ba99a3f31a8f698 = value
            End Set
        End Property

        Public Property LGroupCount As Decimal
            Get
                Return c17b864043a3cd167d3bc1fa445a33460
            End Get
            Set(value As Decimal)
                c17b864043a3cd167d3bc1fa445a33460 = value
            End Set
        End Property

        Public Property LGroupPriceInventoty As ULong
            Get
                Return c3fc189dfdee798c01dc55d4925f9b58a
            End Get
            Set(value As ULong)
                c3fc189dfdee798c01dc55d4925f9b58a = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.25 (adding the good to the basket) and .27 (its line's card) read
        ''' the line by.
        ''' </summary>
        Public Property nGoodId As Integer
            Get
                Return c8670b084c6dfd1937fb27275c4a5c5e7
            End Get
            Set(value As Integer)
                c8670b084c6dfd1937fb27275c4a5c5e7 = value
            End Set
        End Property

        Public Property Good As Integer
            Get
                Return c8670b084c6dfd1937fb27275c4a5c5e7
            End Get
            Set(value As Integer)
                c8670b084c6dfd1937fb27275c4a5c5e7 = value
            End Set
        End Property

        Public Property SetID As Integer
            Get
                Return c8670b084c6dfd1937fb27275c4a5c5e7
            End Get
            Set(value As Integer)
                c8670b084c6dfd1937fb27275c4a5c5e7 = value
            End Set
        End Property

        Public Property dcCount As Decimal
            Get
                Return c17b864043a3cd167d3bc1fa445a33460
            End Get
            Set(value As Decimal)
                c17b864043a3cd167d3bc1fa445a33460 = value
            End Set
        End Property

        Public Property SetName As String
            Get
                Return c582e13d3c77db126587dbb5a136882e5
            End Get
            Set(value As String)
                c582e13d3c77db126587dbb5a136882e5 = value
            End Set
        End Property

        Public Property SetCount As Decimal
            Get
                Return c17b864043a3cd167d3bc1fa445a33460
            End Get
            Set(value As Decimal)
                c17b864043a3cd167d3bc1fa445a33460 = value
            End Set
        End Property

        Public Property SetPrice As ULong
            Get
                Return c3fc189dfdee798c01dc55d4925f9b58a
            End Get
            Set(value As ULong)
                c3fc189dfdee798c01dc55d4925f9b58a = value
            End Set
        End Property

        Public Property SetDiscount As Short
            Get
                Return c9f74ae424541aa3534825799ea83723a
            End Get
            Set(value As Short)
                c9f74ae424541aa3534825799ea83723a = value
            End Set
        End Property

        Public Property lstOptions As List(Of c6ed0e2505af5371bc22b21aae59f94d3)
            Get
                Return cc2d9e2ad302417bb3e44b196bb7406dc
            End Get
            Set(value As List(Of c6ed0e2505af5371bc22b21aae59f94d3))
                cc2d9e2ad302417bb3e44b196bb7406dc = value
            End Set
        End Property

        Public Property GiftHistory As List(Of c6ed0e2505af5371bc22b21aae59f94d3)
            Get
                Return cc2d9e2ad302417bb3e44b196bb7406dc
            End Get
            Set(value As List(Of c6ed0e2505af5371bc22b21aae59f94d3))
                cc2d9e2ad302417bb3e44b196bb7406dc = value
            End Set
        End Property
    End Structure

End Module
End Namespace
