' The named texts and pictures of the warehousing and goods screens (MenuWarehousing, MenuGoodSetting
' and their dialogs) that no resource file holds. AddGood's designer reads its texts, fonts
' and control names as numbered resources (Text9...), which are hidden: they are looked up in the
' program's resources, whose manager is named by a hidden string, so reading one stops there. The
' others, names of columns, rights and fonts and the screens' messages, are written in their plainest
' working form.
Namespace My.Resources
    Partial Friend Module Resources
        ' A numbered text of the program's resources, read when it is used as a string.
        Friend NotInheritable Class HiddenText
            Private ReadOnly Name As String
            Friend Sub New(ByVal name As String)
                Me.Name = name
            End Sub
            Public Shared Widening Operator CType(ByVal hidden As HiddenText) As String
                Return Text(hidden.Name)
            End Operator
        End Class
        Friend ReadOnly Text9 As New HiddenText("Text9")
        Friend ReadOnly Text395 As New HiddenText("Text395")
        Friend ReadOnly Text477 As New HiddenText("Text477")
        Friend ReadOnly Text517 As New HiddenText("Text517")
        Friend ReadOnly Text729 As New HiddenText("Text729")
        Friend ReadOnly Text737 As New HiddenText("Text737")
        Friend ReadOnly Text904 As New HiddenText("Text904")
        Friend ReadOnly Text934 As New HiddenText("Text934")
        Friend ReadOnly Text935 As New HiddenText("Text935")
        Friend ReadOnly Text936 As New HiddenText("Text936")
        Friend ReadOnly Text937 As New HiddenText("Text937")
        Friend ReadOnly Text938 As New HiddenText("Text938")
        Friend ReadOnly Text939 As New HiddenText("Text939")
        Friend ReadOnly Text940 As New HiddenText("Text940")
        Friend ReadOnly Text941 As New HiddenText("Text941")
        Friend ReadOnly Text942 As New HiddenText("Text942")
        Friend ReadOnly Text943 As New HiddenText("Text943")
        Friend ReadOnly Text944 As New HiddenText("Text944")
        Friend ReadOnly Text945 As New HiddenText("Text945")
        Friend ReadOnly Text946 As New HiddenText("Text946")
        Friend ReadOnly Text947 As New HiddenText("Text947")
        Friend ReadOnly Text948 As New HiddenText("Text948")
        Friend ReadOnly Text949 As New HiddenText("Text949")
        Friend ReadOnly Text971 As New HiddenText("Text971")
        Friend ReadOnly Text1102 As New HiddenText("Text1102")
        Friend ReadOnly Text1107 As New HiddenText("Text1107")
        Friend ReadOnly Text1110 As New HiddenText("Text1110")
        Friend ReadOnly Text1185 As New HiddenText("Text1185")
        Friend ReadOnly Text1289 As New HiddenText("Text1289")
        Friend ReadOnly Text1420 As New HiddenText("Text1420")
        Friend ReadOnly Text1691 As New HiddenText("Text1691")
        Friend ReadOnly Text1895 As New HiddenText("Text1895")
        Friend ReadOnly Text1924 As New HiddenText("Text1924")
        Friend ReadOnly Text2273 As New HiddenText("Text2273")
        Friend ReadOnly Text2658 As New HiddenText("Text2658")
        Friend ReadOnly Text2710 As New HiddenText("Text2710")
        Friend ReadOnly Text2780 As New HiddenText("Text2780")
        Friend ReadOnly Text2835 As New HiddenText("Text2835")
        Friend ReadOnly Text2863 As New HiddenText("Text2863")
        Friend ReadOnly Text2879 As New HiddenText("Text2879")
        Friend ReadOnly Text2939 As New HiddenText("Text2939")
        Friend ReadOnly Text2950 As New HiddenText("Text2950")
        Friend ReadOnly Text3043 As New HiddenText("Text3043")
        Friend ReadOnly Text3085 As New HiddenText("Text3085")
        Friend ReadOnly Text3126 As New HiddenText("Text3126")
        Friend ReadOnly Text3202 As New HiddenText("Text3202")
        Friend ReadOnly Text3445 As New HiddenText("Text3445")
        Friend ReadOnly Text3488 As New HiddenText("Text3488")
        Friend ReadOnly Text3543 As New HiddenText("Text3543")
        Friend ReadOnly Text3646 As New HiddenText("Text3646")
        Friend ReadOnly Text3724 As New HiddenText("Text3724")
        Friend ReadOnly Text3787 As New HiddenText("Text3787")
        Friend ReadOnly Text3879 As New HiddenText("Text3879")
        Friend ReadOnly Text3995 As New HiddenText("Text3995")
        Friend ReadOnly Text4040 As New HiddenText("Text4040")
        Friend ReadOnly Text4071 As New HiddenText("Text4071")
        Friend ReadOnly Text4097 As New HiddenText("Text4097")
        Friend ReadOnly Text4107 As New HiddenText("Text4107")
        Friend ReadOnly Text4144 As New HiddenText("Text4144")
        Friend ReadOnly Text4178 As New HiddenText("Text4178")
        Friend ReadOnly Text4205 As New HiddenText("Text4205")
        Friend ReadOnly Text4218 As New HiddenText("Text4218")
        Friend ReadOnly Text4230 As New HiddenText("Text4230")
        Friend ReadOnly Text4232 As New HiddenText("Text4232")
        Friend ReadOnly Text4246 As New HiddenText("Text4246")
        Friend ReadOnly Text4265 As New HiddenText("Text4265")
        Friend ReadOnly Text4282 As New HiddenText("Text4282")
        Friend ReadOnly Text4298 As New HiddenText("Text4298")
        Friend ReadOnly Text4355 As New HiddenText("Text4355")
        Friend ReadOnly Text4369 As New HiddenText("Text4369")
        Friend ReadOnly Text4376 As New HiddenText("Text4376")
        Friend ReadOnly Text4400 As New HiddenText("Text4400")
        Friend ReadOnly Text4406 As New HiddenText("Text4406")
        Friend ReadOnly Text4433 As New HiddenText("Text4433")
        Friend ReadOnly Text4468 As New HiddenText("Text4468")
        Friend ReadOnly Text4487 As New HiddenText("Text4487")
        Friend ReadOnly Text4498 As New HiddenText("Text4498")
        Friend ReadOnly Text4511 As New HiddenText("Text4511")
        Friend ReadOnly Text4540 As New HiddenText("Text4540")
        Friend ReadOnly Text4565 As New HiddenText("Text4565")
        Friend ReadOnly Text4568 As New HiddenText("Text4568")
        Friend ReadOnly Text4579 As New HiddenText("Text4579")
        Friend ReadOnly Text4622 As New HiddenText("Text4622")
        Friend ReadOnly Text4635 As New HiddenText("Text4635")
        Friend ReadOnly Text4666 As New HiddenText("Text4666")
        Friend ReadOnly Text4691 As New HiddenText("Text4691")
        Friend ReadOnly Text4706 As New HiddenText("Text4706")
        Friend ReadOnly Text4729 As New HiddenText("Text4729")
        Friend ReadOnly Text4770 As New HiddenText("Text4770")
        Friend ReadOnly Text4803 As New HiddenText("Text4803")
        Friend ReadOnly Text4828 As New HiddenText("Text4828")
        Friend ReadOnly Text4895 As New HiddenText("Text4895")
        Friend ReadOnly Text4934 As New HiddenText("Text4934")
        Friend ReadOnly Text4948 As New HiddenText("Text4948")
        Friend ReadOnly Text4964 As New HiddenText("Text4964")
        Friend ReadOnly Text4994 As New HiddenText("Text4994")
        Friend ReadOnly Text5015 As New HiddenText("Text5015")
        Friend ReadOnly Text5028 As New HiddenText("Text5028")
        Friend ReadOnly Text5054 As New HiddenText("Text5054")
        Friend ReadOnly Text5100 As New HiddenText("Text5100")
        Friend ReadOnly Text5109 As New HiddenText("Text5109")
        Friend ReadOnly Text5128 As New HiddenText("Text5128")
        Friend ReadOnly Text5153 As New HiddenText("Text5153")
        Friend ReadOnly Text5160 As New HiddenText("Text5160")
        Friend ReadOnly Text5164 As New HiddenText("Text5164")
        Friend ReadOnly Text5185 As New HiddenText("Text5185")
        Friend ReadOnly Text5215 As New HiddenText("Text5215")
        Friend ReadOnly Text5216 As New HiddenText("Text5216")
        Friend ReadOnly Text5260 As New HiddenText("Text5260")
        Friend ReadOnly Text5472 As New HiddenText("Text5472")
        Friend ReadOnly Text5493 As New HiddenText("Text5493")
        Friend ReadOnly Text5502 As New HiddenText("Text5502")
        Friend ReadOnly Text5523 As New HiddenText("Text5523")
        Friend ReadOnly Text5534 As New HiddenText("Text5534")
        Friend ReadOnly Text5555 As New HiddenText("Text5555")
        Friend ReadOnly Text5566 As New HiddenText("Text5566")
        Friend ReadOnly Text5587 As New HiddenText("Text5587")
        Friend ReadOnly Text5594 As New HiddenText("Text5594")
        Friend ReadOnly Text5598 As New HiddenText("Text5598")
        Friend ReadOnly Text5619 As New HiddenText("Text5619")
        Friend ReadOnly Text5630 As New HiddenText("Text5630")
        Friend ReadOnly Text5651 As New HiddenText("Text5651")
        Friend ReadOnly Text5662 As New HiddenText("Text5662")
        Friend ReadOnly Text5683 As New HiddenText("Text5683")
        Friend ReadOnly Text5727 As New HiddenText("Text5727")
        Friend ReadOnly Text5732 As New HiddenText("Text5732")
        Friend ReadOnly Text5908 As New HiddenText("Text5908")
        Friend ReadOnly Text5940 As New HiddenText("Text5940")
        Friend ReadOnly Text6041 As New HiddenText("Text6041")
        Friend ReadOnly Text6102 As New HiddenText("Text6102")
        Friend ReadOnly Text6307 As New HiddenText("Text6307")
        Friend ReadOnly Text6364 As New HiddenText("Text6364")
        Friend ReadOnly Text6639 As New HiddenText("Text6639")
        Friend ReadOnly Text6644 As New HiddenText("Text6644")
        Friend ReadOnly Text7044 As New HiddenText("Text7044")
        Friend ReadOnly Text7125 As New HiddenText("Text7125")
        Friend ReadOnly Text7229 As New HiddenText("Text7229")
        Friend ReadOnly Text7576 As New HiddenText("Text7576")
        Friend ReadOnly Text8267 As New HiddenText("Text8267")
        Friend ReadOnly Text8844 As New HiddenText("Text8844")
        Friend ReadOnly Text9432 As New HiddenText("Text9432")
        Friend ReadOnly Text9442 As New HiddenText("Text9442")
        Friend ReadOnly Text9470 As New HiddenText("Text9470")
        Friend ReadOnly Text9537 As New HiddenText("Text9537")
        Friend ReadOnly Text9772 As New HiddenText("Text9772")
        Friend ReadOnly Text9774 As New HiddenText("Text9774")
        Friend ReadOnly Text9784 As New HiddenText("Text9784")
        Friend ReadOnly Text10103 As New HiddenText("Text10103")
        Friend ReadOnly Text10345 As New HiddenText("Text10345")
        Friend ReadOnly Text11049 As New HiddenText("Text11049")

        ' Column names of the good-ingredient and package grids' tables.
        Friend Const GoodIDCaption As String = "GoodID"
        Friend Const BespokenIDCaption As String = "BespokenID"
        Friend Const BespokenNameCaption As String = "BespokenName"
        Friend Const IngredientIDCaption As String = "IngredientID"
        Friend Const PackageIDCaption As String = "PackageID"
        Friend Const UnitIDCaption As String = "UnitID"
        Friend Const NumberCaption As String = "Number"
        Friend Const DiscountPriceCaption As String = "DiscountPrice"
        Friend Const Purchasingvalue As String = "Purchasingvalue"
        ''' <summary>The database that holds the ingredients: the program's own.</summary>
        Friend ReadOnly Property DatabaseBespokenName As String
            Get
                Return New Data.SqlClient.SqlConnectionStringBuilder(A.DataAccess.ConnectionString).InitialCatalog
            End Get
        End Property
        ' The screens' messages.
        Friend Const MessageTitleText As String = "Goods"
        Friend Const caption As String = "Serial numbers"
        Friend Const SelectGoodText As String = "Select a good first."
        Friend Const SelectIngredientOfGoodText As String = "Select an ingredient first."
        Friend Const IngredientSettingSelectIngredientRequiredText As String = "Select a bespoke item first."
        Friend Const SelectGoodRequiredText As String = "Select a package first."
        Friend Const InvalidSubscriptionBoxText As String = "The subscription box is not set."
        Friend Const ErrorValidData As String = "Enter a valid serial number."
        Friend Const ErrorValidSearch As String = "Nothing found."
        Friend Const RecordSaved As String = "Saved."
        Friend Const SaveError As String = "The serial numbers were not saved."
    End Module

    ''' <summary>The dialogs' fonts and texts under the resource classes their designers name.</summary>
    Friend NotInheritable Class Localization
        Friend Const Arial As String = "Arial"
    End Class

    Friend NotInheritable Class Localise
        Friend Const LocaleFont As String = "Tahoma"
    End Class

    Friend NotInheritable Class Manager
        Friend Const Font1 As String = "Tahoma"
        Friend Const Font2 As String = "Tahoma"
        Friend Const label1 As String = "Name"
        Friend Const label2 As String = "Parent"
        Friend Const label27 As String = "Ingredient type"
        Friend Const tAKETYPE As String = "Add ingredient type"
    End Class

    ''' <summary>The save button's picture under the other names it is read by (Resources.ImageSave).</summary>
    Friend NotInheritable Class MainScreen
        Friend Shared ReadOnly Property ImageSave As Drawing.Bitmap
            Get
                Return Resources.ImageSave
            End Get
        End Property
    End Class

    Friend NotInheritable Class Strings
        Friend Const AddPageNotLoaded As String = "The receiving page is not loaded."
        Friend Const Attention As String = "Attention"
    End Class

    ''' <summary>
    ''' MenuGoodSetting's resources: the rights its tabs ask for (by their own names), its lists' column
    ''' names and store query, and its captions.
    ''' </summary>
    Friend NotInheritable Class R
        Friend Const AccMod_Edit As String = "AccMod_Edit"
        Friend Const AccMod_Manage As String = "AccMod_Manage"
        Friend Const AccMod_Del As String = "AccMod_Del"
        Friend Const AccMod_AcceptadStop As String = "AccMod_AcceptadStop"
        Friend Const AccMod_GoodIngredient As String = "AccMod_GoodIngredient"
        Friend Const AccMod_qapaghi As String = "AccMod_qapaghi"
        Friend Const AccMod_Admin As String = "AccMod_Admin"
        Friend Const PackageButt As String = "PackageButt"
        Friend Const Ingredient As String = "Ingredient"
        Friend Const ScoopButt As String = "ScoopButt"
        Friend Const PizzaCustomize As String = "PizzaCustomize"
        Friend Const DefaultUnitOPR As String = "DefaultUnitOPR"
        Friend Const IngredientReplace As String = "IngredientReplace"
        ''' <summary>The marker of the key columns, which stay editable.</summary>
        Friend Const IDCol As String = "IDCol"
        Friend Const DisplayMember As String = "GoodName"
        Friend Const ID As String = "IngredientCode"
        Friend Const ColStoreID As String = "StoreID"
        Friend Const AdapterStore As String = "SELECT ID AS StoreID, Name AS GoodName FROM Stores"
        Friend Const StoreIDsAll As String = ""
        Friend Const StoreIDIs As String = " StoreID = "
        Friend Const StoreIDCriteria As String = " AND StoreID = "
        Friend Const GetP As String = "Packages"
        Friend Const PackagesList As String = "Packages"
        Friend Const bespokT As String = "Bespoke"
        Friend Const BespokenT As String = "Bespoke items"
        Friend Const ThisItem As String = "Save the changes of this page?"
        Friend Const Caption1 As String = "Goods"
    End Class
End Namespace

Namespace My
    ' The fonts of AddPackage's controls, as settings of the program.
    Partial Friend NotInheritable Class MySettings
        Public ReadOnly Property MainFont As String
            Get
                Return "Tahoma"
            End Get
        End Property

        Public ReadOnly Property SecondaryFont As String
            Get
                Return "Tahoma"
            End Get
        End Property
    End Class
End Namespace
