' Defines the record shapes and enumerations that PosDatabase and its callers pass around. Each
' Structure is a set of public fields with no constructor or methods, so fields can be set in any
' order. A freshly declared record starts with every number at zero, every Boolean False and every
' String, Image, array or DataTable Nothing. These are value types, so assigning a record copies
' its value fields, but reference fields such as images, byte arrays and tables stay shared
' between the copies. The enumerations give named Integer codes, and several start at 1, so a
' zero-initialized field of those types names no member.
Imports System.Media
Imports Newtonsoft.Json
Namespace A
Partial Module PosDatabase
    ''' <summary>
    ''' EntryId is a Long here, unlike the Integer ids of most records below, so moving it into
    ''' those ids needs a narrowing conversion. The Color field defaults to Color.Empty and the
    ''' Image field to Nothing until filled.
    ''' </summary>
    Public Structure SubtotalGood
        Public EntryId As Long
        Public DisplayName As String
        Public IsReadyFlag As Boolean
        Public cab53d83e1dc9a4d642028d2b8951d3b9 As Boolean
        ''' <summary>
        ''' Both ULong fields in this record hold 0 to 18,446,744,073,709,551,615 and cannot be
        ''' negative. Under VB's default overflow checking, assigning one from a negative Long
        ''' throws OverflowException.
        ''' </summary>
        Public c5931ff77b6ed48f63995358af4983b00 As ULong
        Public ce9c669300b9e36bb5b4d504be9d7554f As String
        Public c80b9bff58140952b9922d9f1da7d08e0 As Integer
        Public cabadd209869185225c9aac2ddf8c45e4 As Color
        Public c84d22eb647bbe605e4c7512df19a7fe7 As ULong
        Public SubtotalLayoutIndex As Integer
        Public cb2b903051857c1f3891fcb7240418036 As Image
        Public cf87228518bc0384c162263083c6b6bc3 As Integer

    End Structure
    ''' <summary>
    ''' Carries the EntryId, DisplayName and IsReadyFlag trio used by most records here, plus one
    ''' extra String field.
    ''' </summary>
    Public Structure c5a1645690271e906d2a67a74b4bfb49d
        Public EntryId As Integer
        Public DisplayName As String
        Public cd7d51af9c64221facb40d759d2bc387b As String
        Public IsReadyFlag As Boolean
    End Structure
    ''' <summary>
    ''' Adds two Integer fields to the shared trio, and both start at 0 in a new value.
    ''' </summary>
    Public Structure PagerPattern
        Public EntryId As Integer
        Public DisplayName As String
        Public IsReadyFlag As Boolean
        Public cb87d93ae7eb2823f6758b945f6731946 As Integer
        Public c721d57809c068ed7895efed83fc39d3d As Integer
    End Structure
    Public Structure OrderLineOption
        Public EntryId As Integer
        Public DisplayName As String
        Public IsReadyFlag As Boolean
    End Structure
    Public Structure c86c228a96bbeb9d4e3094c669411b225
        Public EntryId As Integer
        Public DisplayName As String
        Public c025351e073487378184bd98384932b91 As String
        Public IsReadyFlag As Boolean
    End Structure
    ''' <summary>
    ''' The Decimal field keeps base-10 amounts exact, so adding 0.1 ten times gives exactly 1,
    ''' which Double does not.
    ''' </summary>
    Public Structure c89472b1238911fe95f2635559213c08d
        Public EntryId As Integer
        Public Name As String
        Public ce945fade802232d7211a5ee5e812fb81 As Decimal
        Public IsReadyFlag As Boolean
    End Structure
    ''' <summary>
    ''' Unlike most records here, it has no IsReadyFlag field.
    ''' </summary>
    Public Structure FoodTypeDetail
        Public c4540489af7e7c105a6e4a3ab1a93e1ac As Integer
        Public DisplayName As String
        Public EntryId As Integer
    End Structure
    Public Structure c8e84be0740281eb2358d07e62098edd6
        Public EntryId As Integer
        Public DisplayName As String
        Public c6372c2f087e616796c3b031671c0661a As Integer
        Public c6e2f2c828da7b7a37c49427653df0480 As Integer
        Public cef6f70257b43c150748e95ea11a2873a As Integer
    End Structure

    ''' <summary>
    ''' Has no EntryId or DisplayName and is keyed by GoodsCode with a Barcode string. DiscountRate
    ''' is a Short, so it holds -32,768 to 32,767, and assigning a larger Integer throws
    ''' OverflowException.
    ''' </summary>
    Public Structure ca0773264a4507cbcacf396d41fa92580
        Public GoodsCode As Integer
        Public RawQuantity As ULong
        Public DiscountRate As Short
        Public Barcode As String
    End Structure
    ''' <summary>
    ''' The four Integer array fields start as Nothing, so they must be allocated before indexing.
    ''' Copying this record copies only the array references, so writing an element through one copy
    ''' changes what the other copy sees.
    ''' </summary>
    Public Structure ca325af99f1235b614350707ce0097186
        Public EntryId As Integer
        Public DisplayName As String
        Public RawQuantity As Integer
        Public c7ee244dbe91080456576cf24104c8274() As Integer
        Public c465cca3bba501d4f47e290be5f86a8ed() As Integer
        Public c824e9c01bc38951cee8787bd4e8ec0e0() As Integer
        Public c035ba4b6238e29eb1d29be17428db963() As Integer
        Public IsReadyFlag As Boolean
    End Structure
    ''' <summary>
    ''' KindCode, PrintMargin and the two trailing Integer fields start at 0, and IsSecondaryPrinter
    ''' at False, when a new value is declared.
    ''' </summary>
    Public Structure PrinterEntry

        Public EntryId As Integer
        Public Name As String
        Public KindCode As Integer
        Public IsReadyFlag As Boolean
        Public IsSecondaryPrinter As Boolean
        Public PlaceName As String
        Public PrintMargin As Integer
        Public cf7a6366434bf996f0c01b7c276b8a1e1 As Integer
        Public c2e456b3d1c0f62e7346a8229792c9a09 As Integer
    End Structure
    Public Structure ca9c308e9598337902204c820d5c75ad2
        Public DisplayName As String
        Public c559ab60514ce388dc4e4fed708d8a12b As Integer
        Public EntryId As Integer
        Public IsReadyFlag As Boolean
    End Structure
    Public Structure cab731821f365dc7356ef27e6970fca4b
        Public EntryId As Integer
        Public DisplayName As String
        Public IsReadyFlag As Boolean
    End Structure
    ''' <summary>
    ''' IsReadyFlag is typed Object here, not Boolean, so its default is Nothing rather than False.
    ''' Reading it as a Boolean needs a conversion such as CBool, which turns Nothing into False and
    ''' throws InvalidCastException for a value that cannot convert.
    ''' </summary>
    Public Structure cb0b717230275ba5a2e460467e9fcd841
        Public EntryId As Integer
        Public DisplayName As String
        Public cf87228518bc0384c162263083c6b6bc3 As Integer
        Public cb6a2895faf46920d347b656a46a0037a As Integer
        Public cb4264664ab406c40014f957f4358fe76 As Integer
        Public IsReadyFlag As Object
    End Structure

    ''' <summary>
    ''' The Byte() field starts as Nothing, and copies of a CatalogGood share that buffer. The Long
    ''' field is the only 64-bit number in the record.
    ''' </summary>
    Public Structure CatalogGood
        Public EntryId As Integer
        Public DisplayName As String
        Public c27662d0eae721fc0bec2b0ca331e77a6 As String
        Public MemberDiscount As Integer
        Public Barcode As String
        Public c9e0a9eb1ea22eae4936a3ea702951887 As Long
        Public IsReadyFlag As Boolean
        Public ceccde85f8adcc598232277df4aec1f81 As Boolean
        Public cb6a2895faf46920d347b656a46a0037a As Integer
        Public cb4264664ab406c40014f957f4358fe76 As Integer
        Public cd9fa5716089d5f426e32a42e4e0b1c5f As Byte()
        Public cb4c955f666d3d6e299b6eb2113254f60 As String
    End Structure
    ''' <summary>
    ''' Fields are reached by name, so declaring Remark2 ahead of Remark1 does not change which text
    ''' each holds. ReceiptConfigId and SettlePayId are Long, while EntryId is Integer.
    ''' </summary>
    Public Structure ReceiptConfigRecord
        Public EntryId As Integer
        Public Remark2 As String
        Public Remark1 As String
        Public IsReadyFlag As Boolean
        Public Remark3 As String
        Public Remark4 As String
        Public Remark5 As String
        Public Remark6 As String
        Public QrCode As String
        Public cb9535d08c14ab1c18cbea675552290fb As Integer
        Public ShopNameId As Integer
        Public ShopAddress As Integer
        Public ReceiptConfigId As Long
        Public SettlePayId As Long
        ''' <summary>
        ''' FooterImage holds raw bytes, not an Image, and stays Nothing until assigned. A copy of
        ''' the record shares the same array.
        ''' </summary>
        Public FooterImage() As Byte
    End Structure
    ''' <summary>
    ''' The UShort field holds 0 to 65,535 and cannot be negative. PriceSource starts at
    ''' PriceValueSource.DefaultValue, because that member is 0.
    ''' </summary>
    Public Structure cd11c22299dd26ec607ee98f70de2fab5
        Public c3712fe0c3f703873c0dc06d73e7d7def As UShort
        Public cb4c955f666d3d6e299b6eb2113254f60 As String
        Public ca62fc541bfb07aeb0c1d73dc7b6f29be As String
        Public cb6f94114c754e11398c86a6ad8fe4926 As String
        Public ca692caae8f0d5e52085bba2229a8a8b1 As String
        Public cbfb85809807ce4b81d7ae83a60ad2ed3 As String
        Public c11ebc6542c128676626dacf63befe6ca As String
        Public c633f1be35b1fc64dc12d52f59d3e617e As String
        Public c2a08d1cf8435079a915d8d9eb3c1b686 As String
        Public PriceSource As PriceValueSource
    End Structure
    ''' <summary>
    ''' RawQuantity here is a ULong, while ca325af99f1235b614350707ce0097186 uses Integer. Moving a
    ''' value from this record into that one overflows above 2,147,483,647.
    ''' </summary>
    Public Structure ItemGroupOption
        Public EntryId As Integer
        Public DisplayName As String
        Public RawQuantity As ULong
    End Structure
    ''' <summary>
    ''' EntryId is a String here, not a number as in the other records. Copying a StationSettings
    ''' duplicates its numbers, flags and nested structure. The images, the String array, the byte
    ''' array and the DataTable stay shared, so removing table rows through one copy affects every
    ''' copy.
    ''' </summary>
    Public Structure StationSettings
        Public Name As String
        Public ShopPrintName As String
        Public LogoImage As Image
        Public ccc9e03bde0e88f62aa3c57be039a8ed7 As Image
        Public EntryId As String
        Public c8fd59693ccb1da33e5aa518bd83fa2ea As Integer
        Public c7fa0af68ba086ea76cabe110d5315fc5 As String
        Public caa4528b98990a47697ff8e8a107bc631 As String
        Public c66893a21126a9443924d19f3cc1bf26c As String
        Public c615b097b65f0a51cf58c70ff48dc1c93 As String
        ''' <summary>
        ''' This nested record is embedded by value, so each copy of StationSettings carries its own
        ''' copy. Changing its PriceSource in one copy leaves the others unchanged.
        ''' </summary>
        Public c0df851da7b821f0640a98cf92bdd4909 As cd11c22299dd26ec607ee98f70de2fab5
        Public c6e5426c9af1e858f093510c8c8a7b2eb() As String
        Public c9699fa35287e6ba72cc44ec5c9f2b6ce As Boolean
        Public c84d22eb647bbe605e4c7512df19a7fe7 As String
        Public c5b3ee53b72536db77e01904cced523f8 As Boolean
        Public c6284fb8afc1673a1a54b57d707a57064 As Boolean
        Public cddec7e5d0c61f766fd2e8716a3ec4cd7 As Boolean
        Public cae5a081eb63d57b83add15c110a49594 As Boolean
        Public ced5a06dd9b2e49e683d25a8f2f472df4 As Boolean
        Public cee290578c81cd778049989af42551e06 As String
        Public DefaultFooterText As String
        Public DefaultCustomerName As String
        Public c38e6fe282f9a1c75cea2ca28fa021af9 As String
        Public cadc451f04a842fc807241fd1bd17ad15 As String
        Public c6960afc00413cc69033939069f7ec5a4 As String
        Public c61346be69d084295f0338688ef71b4a8 As String
        Public ce3052e682f906dc090b7af1ec11f251f As Integer
        Public cb2a68e09581b0476ee010c25a04c619f As Boolean
        Public cb04fdf55eb4feeaf63833df6d8c6b272 As Boolean
        ''' <summary>
        ''' PrintType starts as SuType in a new value, because SuType is the 0 member.
        ''' </summary>
        Public PrintType As ReceiptPrintType
        Public c1d9aa0bbe97c270c7bd480fd16956235 As c0b717e4c027da754239cbccee60011af
        ''' <summary>
        ''' Starts at c3c2149af9071ae2eef5d5fca1b275332, the 0 member of that enum.
        ''' </summary>
        Public c09e17791cc56ba7a189a30221741b6ca As c94d00a427f55a6f9b0239733f1b7a72d
        Public c57655aa68300aef91cf0ab35b6e1e6f5 As String
        Public c944e1455bd875df04dfc69b05d2a08d1 As Boolean
        Public cfb33907333860e40a6d3427fed0f7c8e As String
        Public cb9535d08c14ab1c18cbea675552290fb As Integer
        Public c646c86f221427354c21475ac4cc07134 As Integer
        Public c6a862373985533debe9c751c2e1921bb As Boolean
        Public cf892f8d60c58a93342191f50a6fa53d6 As Boolean
        Public c6a357f9c5c1d1f30cd9f5bc4cb07a16d As Boolean
        Public c27b627ccc9cc2beb18578cfa73dce793 As Boolean
        Public ce63513cd9dfa8e7c37a1abbf2fdb1d68 As Boolean
        Public cda7dfb7b1ae70a5ebac1cb06bf6d14de As Boolean
        Public c7b40e63f508290bcad53122935c5e30a As Boolean
        Public cbfb09f357da9626e3b6d32d8da531b08 As Integer
        ''' <summary>
        ''' VatPercent is Decimal with a default of 0, so arithmetic on it stays exact in base 10.
        ''' </summary>
        Public VatPercent As Decimal
        Public cb7e5f2e5bfa4007d3fc16ec85eb9775a As Boolean
        Public c9d5f5dd2aa289810e5c3a7c0b17bd1cc As Boolean
        Public c7f55e5e2e9bf035e097a71c5edf4182b As Boolean
        ''' <summary>
        ''' Both Short fields here hold -32,768 to 32,767, and assigning a wider value outside that
        ''' range throws OverflowException.
        ''' </summary>
        Public DefaultDiscountPercent As Short
        Public c6de1ab19cd1195e25c48deea021e4f25 As Short
        Public c0698b333c7b12e72217d433a053d025e As Boolean
        Public ca433944a56d0e94dda724a9c944f26ce As Boolean
        Public cfbe5eee2069166c67ee92fcb658666b7 As Integer
        Public c6aa716b74fbd9d0dee785c427c904d9d As Boolean
        ''' <summary>
        ''' This byte buffer is Nothing until assigned and is shared between copies of the record.
        ''' </summary>
        Public c4ae06e71e039902cae25c42ade04c282() As Byte
        Public cb40f9b736295396452a5e851ffd969fd As Boolean
        Public ShopNameId As Integer
        Public c680d3fbd0dad15a497fcc41831ca3106 As Integer
        Public ce349d971095617ccafac22cb0f07801d As Integer
        Public ca7f6b6425737e681cbbb3b3119a645de As Integer
        Public c4a628b44d124f8b23cac84725509c593 As Boolean
        ''' <summary>
        ''' These unsigned 64-bit fields start at 0 and cannot go below it, and subtracting past
        ''' zero throws OverflowException.
        ''' </summary>
        Public cdd683cf05dcd1373925f7d5d4a9557bd As ULong
        Public c557914d041942efc32ba415170859991 As ULong
        Public c3f48b93b6ee8829802c9d87bd243f7ca As String
        Public c0e05d96e1a3d0f8605631f484d0cff50 As Boolean
        Public c99a577e963dc8d7b1eb71548a1a529bf As Boolean
        Public c025dd5ff2f1f20dc6094a19fddcf8d50 As Boolean
        Public cfc5a3ad6cd3b0ac5855a1b31642a8eb0 As Boolean
        Public c7341b19145f674920b555cf77e16457f As Integer
        Public c9786044d8b8af87b428ec295b5e9d46b As Boolean
        Public ca9e3d22dd52ef39c5e3229e2a410aaad As Boolean
        Public cd2faa82ad6761f48b4edb8ede882a279 As Boolean
        Public cfa46df42282e7372c37fd0200da56eba As SaleInvoices.CallerCustomer
        Public cd786b893f185308e3b61f26c671a290c As SaleInvoices.CallerCustomer
        Public IsRightToLeft As Boolean
        Public StationLanguage As Language
        Public c63ab505d366351f157d8eaab3333f11f As Boolean
        Public c01c53481adc5b33b5e64dfec07f0deeb As Boolean
        Public cdd86b6faef6a22703880872c89a46028 As Boolean
        Public c8f4d33fabd9957456c978d664cc4c2e6 As Boolean
        Public cc303177e05342e0cd8e5f51624e09b50 As Boolean
        Public c0cb26504a672297d20437d0d1a236e16 As Boolean
        Public c6627774d9eb0d491622a29997b8bfc32 As Boolean
        Public cbae3fe7a67a0bcb033915208a010a60a As Boolean
        Public c57834e8f3921a5b84c5139b57d9826e6 As Boolean
        Public ce1e9eeca6c16fc345dfd2139cf9f2439 As Boolean
        Public c47c192c60f71d2e80a5454bc321b3bed As Boolean
        Public c9fc75973a38dd4f8c8f8047fa72d4dd6 As Boolean
        Public ccc9c6b7ba2f4ac817ff3848405171739 As Boolean
        Public c5b858df4165d9ed7db0708d49c648306 As Boolean
        Public cf150d837b84854cdab659970d6bee952 As Boolean
        Public c965ffe621d4447b66a6da3df58b7d419 As Integer
        Public c86379c4b3d17ac25bc53cf1f4dfedd02 As Boolean
        ''' <summary>
        ''' The five images start as Nothing, so code that draws them must check first. Every copy
        ''' of the record shares the same Image object, so disposing it through one copy affects all
        ''' of them.
        ''' </summary>
        Public IconImage As Image
        Public EnglishImage As Image
        Public ThumbnailFirstImage As Image
        Public ThumbnailSecondImage As Image
        Public ThumbnailThirdImage As Image
        ''' <summary>
        ''' The DataTable is a reference that stays Nothing until assigned and is shared by copies.
        ''' </summary>
        Public c4a7162b85dd880c9bcc6ee1c07908ce6 As DataTable
        Public ce9115809d88540b43a231bacafe06b76 As String
    End Structure
    ''' <summary>
    ''' The underlying type is Integer and the members start at 1. A default field of this type
    ''' therefore holds 0, which Enum.IsDefined reports as undefined.
    ''' </summary>
    Public Enum cc54cf24c85c047fd0d2352a1f71e3ab9
        cda171611319d03ef50bb30c8985fbd91 = 1
        cadec15e27e3084e1d3f3e9382b8074b0 = 2
    End Enum

    Public Enum c70417380c0712c57cf90f419b5cb7bd1
        c746f2f200b80d0fb61165064406e3c6a = 1
        c9959d3b35e3015d3579c9f5c97ce6602 = 2
    End Enum
    ''' <summary>
    ''' The codes run contiguously from 0 to 7, so a value is a member exactly when it lies in that
    ''' range.
    ''' </summary>
    Public Enum c4d6d254e9e3b4330cd9f96dffb57545e
        cdcdef8db5541d27595487959e027f400 = 0
        c9665a2186edba3155b4a4520a3f68043 = 1
        c501d147fe4738753cea80f66f3e455ed = 2
        ce741233f6304ebc2f6264ee764f3b1a0 = 3
        c65bd9931b7d2538afcd0df4f7a60ad8e = 4
        c4aeec8b5b5870708a2c03a33c8521b48 = 5
        cb535125847a798cf436067623380c9fc = 6
        ccbb8e1a70759576196654593113383f6 = 7
    End Enum



    Public Enum cefce23ba77ee750b82c048624ded593a
        c824bbe657b5fd7a1c73f663dde52d134 = 1
        c651fcfad9feb84fdb8440463b6d92244 = 2
        cd2e6a1cb9cc292dc975af590d65efdf9 = 3
    End Enum


    ''' <summary>
    ''' Sixteen contiguous codes run from 1 to 16, and 0, the default of an unset field, names none
    ''' of them.
    ''' </summary>
    Public Enum DocumentQueryMode
        cce0ac9281585ba7ebfb89a7016f48e70 = 1
        c50b388183e63ed67fd276a729970ed0f = 2
        c581a1a02c7dbf1ce9446189df5a3b91b = 3
        cf74121f7371c382c6494635a276095e6 = 4
        c3411628c4873000b2ad9c208950c2d8b = 5
        c161769b3579faabd0cbeaa13b0dea754 = 6
        cd1b568261aa6a8fe49e06245f6d714fd = 7
        c15b468be3a895a31459fba5b4c16930f = 8
        cb9e93960e2733d1b77e7181f90cdae18 = 9
        c7cf57ae3caf10e09fcbbf28d56ccfe3e = 10
        c8bd064ad4208a14a16e8b11dc603bbe1 = 11
        ca9cedaa70cbde02b151a61da674d1cf0 = 12
        c68cf8785917d0698ba00f94ad5c4cd6d = 13
        c0977daf2a0e641c069b3dd5dfb3f9cfe = 14
        c8f2938c7ec00ac3a706ad30881a82c25 = 15
        c8041082212d545ab54be3e786c8917fa = 16
    End Enum
    ''' <summary>
    ''' The codes run contiguously from 0 to 5, and an unset field reads as the first member.
    ''' </summary>
    Public Enum c8170fb4c4477dd3b1ee63e6dcc5da471
        cfcbd590f795654f988bc1985fce5773f = 0
        c5b77d140cb8eb4bfddb53647183fe1df = 1
        cffd6afce06cbb88ef89bbfe3c36d5874 = 2
        c0b83261678e0e389f32b7390020e7fde = 3
        c2f5f7514b6c9c531be5c10f6d767378a = 4
        c53fc035a07b97fc027084c4ef30acd77 = 5
    End Enum
    ''' <summary>
    ''' The codes run from 1 to 8, and an unset field holds 0, which is outside the set.
    ''' </summary>
    Public Enum ce0231e92e31bf74ca7a86fe2e6597bf2
        cb62be68bb40355ce12800e1468b1247f = 1
        cd1b03ff0643400cce0432bbcc5ee4a2c = 2
        cc0f716cf3fe3acb61125f4d8ef8d2882 = 3
        ce7298487f6258b59774ea057d1ad0961 = 4
        c91dde21680ed632d712d89470219840f = 5
        c79cea5365300fe019c928d847ec379dc = 6
        cee4cb6d5910ac62356538ddf655c3438 = 7
        c6f025d0debd9b9c0ccbd373e8ffada27 = 8
    End Enum
    ''' <summary>
    ''' Values 1 and 2 are unused, so casting either to this type yields a value that matches no
    ''' member, and ToString returns the digit. Haram is 5 here but 2 in
    ''' c94d00a427f55a6f9b0239733f1b7a72d, so converting between the two enums by number does not
    ''' keep the name. For example, Haram here becomes 5 there, which names nothing.
    ''' </summary>
    Public Enum ReceiptPrintType
        SuType = 0
        PaType = 3
        Refahi = 4
        Haram = 5
    End Enum
    ''' <summary>
    ''' Ten contiguous codes run from 0 to 9, with NoTable the highest, and an unset field reads as
    ''' DefaultValue.
    ''' </summary>
    Public Enum PriceValueSource
        DefaultValue = 0         'Mặc định
        FixedValue = 1         'Giá trị cứng
        VariableValue = 2         'Giá trị thay đổi
        CoveringValue = 3         'Giá trị bao trùm
        TaxValue = 4         'Giá trị thuế
        OriginalPrice = 5         'Lấy giá gốc
        ReceivedPrice = 6         'Lấy giá nhận
        CoveringPrice = 7         'Lấy giá bao trùm
        RetailPrice = 8         'Lấy giá bán lẻ
        NoTable = 9         'No table
    End Enum
    ''' <summary>
    ''' Has two members, 0 and 1, and an unset field reads as the first.
    ''' </summary>
    Public Enum ce97e6b5e7882d843b19eb1c0f8beaaa2
        ce205a314ed456831338599cc3dec3322 = 0
        c871687c4352488279cdf4f540cf8af9c = 1
    End Enum

    ''' <summary>
    ''' Three codes run from 0 to 2, and the 0 member is what the StationSettings field of this type
    ''' holds until set.
    ''' </summary>
    Public Enum c94d00a427f55a6f9b0239733f1b7a72d
        c3c2149af9071ae2eef5d5fca1b275332 = 0
        cb3e55a34ab7fd592c2c0a793f1e05ef5 = 1
        Haram = 2
    End Enum
    ''' <summary>
    ''' Its member numbered 5 has the same name and value as a DocumentQueryMode member. The two are
    ''' separate types, so moving between them needs an explicit cast.
    ''' </summary>
    Public Enum c7ad68cf337f78f50f182b57389e205b4
        c80195ef0190ba6249f7a7235c5fbec39 = 1
        cd776769b77073646a73b2df5ef58319b = 2
        c682282da1b174aed346532f32295a6fb = 3
        c822027e7e0952c63675e751415bd004d = 4
        c3411628c4873000b2ad9c208950c2d8b = 5
    End Enum
    ''' <summary>
    ''' The codes run from 1 to 3, so the default 0 names none of them.
    ''' </summary>
    Public Enum c6923eaafd7b18dd7a8cba06a9cb4a72c
        c0e6e392de2875f316600a48d40948056 = 1
        c0f0023039033f9e96bd6b900ddb5f7df = 2
        c4ffdece1bb059b1ba48832e1f3d927cc = 3
    End Enum
    ''' <summary>
    ''' Has two members, 0 and 1, and an unset field reads as the first.
    ''' </summary>
    Public Enum cb52137fed401eb9749d1c724cb566c21
        c99a577e963dc8d7b1eb71548a1a529bf = 0
        c3b6a264aa73f055181b5ffbfb13228bf = 1
    End Enum
    ''' <summary>
    ''' The codes are 1 and 2, so the default 0 matches neither.
    ''' </summary>
    Public Enum ce56bca6a40c007013a0fb0f26c4f9abb
        ccd7910b387a421abc6dfc95476178c67 = 1
        ccec25581a468673b042fbabab4d8ddd5 = 2
    End Enum
End Module
End Namespace
