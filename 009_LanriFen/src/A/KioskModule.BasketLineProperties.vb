Namespace A
Partial Module KioskModule

    ''' <summary>
    ''' A line of the basket (struct AH) under the names the basket's number pickers give its
    ''' fields: the good's code, its count (kilos for a weight item), unit price, discount percent
    ''' and options; nMaxCount is the most the line may hold (0: no limit).
    ''' </summary>
    Partial Public Structure BasketLine
        Public nMaxCount As Decimal
        ''' <summary>
        ''' Whether the line is served in a dish of its own (the receipt's heading says so).
        ''' </summary>
        Public InOwnDish As Boolean

        ''' <summary>
        ''' The names MainWindow.BasketCountPicker (the count picker) reads the line by.
        ''' </summary>
        Public Property ItemId As Integer
            Get
                Return GoodId
            End Get
            Set(value As Integer)
                GoodId = value
            End Set
        End Property

        Public Property Numbered As Decimal
            Get
                Return ItemCount
            End Get
            Set(value As Decimal)
                ItemCount = value
            End Set
        End Property

        Public Property Price As ULong
            Get
                Return UnitPrice
            End Get
            Set(value As ULong)
                UnitPrice = value
            End Set
        End Property

        Public Property Discount As Short
            Get
                Return DiscountRate
            End Get
            Set(value As Short)
                DiscountRate = value
            End Set
        End Property

        Public Property Mods As List(Of GoodOption)
            Get
                Return OptionList
            End Get
            Set(value As List(Of GoodOption))
                OptionList = value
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
        ''' The names MainWindow.BasketNumberKeypad (the basket-number keypad) reads the line by: its price, the
        ''' basket (number) it is in, the items ordered in it.
        ''' </summary>
        Public Property PriceOrder As ULong
            Get
                Return UnitPrice
            End Get
            Set(value As ULong)
                UnitPrice = value
            End Set
        End Property

        Public Property Tagcanvas As String
            Get
                Return CanvasTag
            End Get
            Set(value As String)
                CanvasTag = value
            End Set
        End Property

        Public Property ListitemOrdered As List(Of String)
            Get
                Return OrderedItems
            End Get
            Set(value As List(Of String))
                OrderedItems = value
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
        ''' The names MainWindow.BasketWeightPicker (the weight picker) reads the line by.
        ''' </summary>
        Public Property Name As String
            Get
                Return DisplayName
            End Get
            Set(value As String)
                DisplayName = value
            End Set
        End Property

        Public Property Quantity As Decimal
            Get
                Return ItemCount
            End Get
            Set(value As Decimal)
                ItemCount = value
            End Set
        End Property

        Public Property PricePurchase As ULong
            Get
                Return UnitPrice
            End Get
            Set(value As ULong)
                UnitPrice = value
            End Set
        End Property

        Public Property PercentDiscount As Short
            Get
                Return DiscountRate
            End Get
            Set(value As Short)
                DiscountRate = value
            End Set
        End Property

        Public Property listImage_Trash As List(Of GoodOption)
            Get
                Return OptionList
            End Get
            Set(value As List(Of GoodOption))
                OptionList = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.BasketArrows (the basket bar's arrows) reads the line by: its name, whether
        ''' it is active, its count and price.
        ''' </summary>
        Public Property Groupname As String
            Get
                Return DisplayName
            End Get
            Set(value As String)
                DisplayName = value
            End Set
        End Property

        Public Property LGroupEnabled As Boolean
            Get
                Return IsActive
            End Get
            Set(value As Boolean)
                IsActive = value
            End Set
        End Property

        Public Property LGroupCount As Decimal
            Get
                Return ItemCount
            End Get
            Set(value As Decimal)
                ItemCount = value
            End Set
        End Property

        Public Property LGroupPriceInventoty As ULong
            Get
                Return UnitPrice
            End Get
            Set(value As ULong)
                UnitPrice = value
            End Set
        End Property

        ''' <summary>
        ''' The names MainWindow.AddToBasket (adding the good to the basket) and MainWindow.LoadBasketGood (its line's card) read
        ''' the line by.
        ''' </summary>
        Public Property nGoodId As Integer
            Get
                Return GoodId
            End Get
            Set(value As Integer)
                GoodId = value
            End Set
        End Property

        Public Property Good As Integer
            Get
                Return GoodId
            End Get
            Set(value As Integer)
                GoodId = value
            End Set
        End Property

        Public Property SetID As Integer
            Get
                Return GoodId
            End Get
            Set(value As Integer)
                GoodId = value
            End Set
        End Property

        Public Property dcCount As Decimal
            Get
                Return ItemCount
            End Get
            Set(value As Decimal)
                ItemCount = value
            End Set
        End Property

        Public Property SetName As String
            Get
                Return DisplayName
            End Get
            Set(value As String)
                DisplayName = value
            End Set
        End Property

        Public Property SetCount As Decimal
            Get
                Return ItemCount
            End Get
            Set(value As Decimal)
                ItemCount = value
            End Set
        End Property

        Public Property SetPrice As ULong
            Get
                Return UnitPrice
            End Get
            Set(value As ULong)
                UnitPrice = value
            End Set
        End Property

        Public Property SetDiscount As Short
            Get
                Return DiscountRate
            End Get
            Set(value As Short)
                DiscountRate = value
            End Set
        End Property

        Public Property lstOptions As List(Of GoodOption)
            Get
                Return OptionList
            End Get
            Set(value As List(Of GoodOption))
                OptionList = value
            End Set
        End Property

        Public Property GiftHistory As List(Of GoodOption)
            Get
                Return OptionList
            End Get
            Set(value As List(Of GoodOption))
                OptionList = value
            End Set
        End Property
    End Structure

End Module
End Namespace
